' Builds the detail view of one authorization code record. DisplayNewRow copies a row chosen by
' the parent list form into the header controls. GetAuthCodeDetails then sends a keyed request
' over the socket proxy and pumps the message loop until ProcessAuthorizationDetail has parsed the
' fixed-width reply records into dtAuthCodeDetails. The First/Previous/Next/Last handlers ask the
' parent form for the adjacent row and pass it through DisplayNewRow, after offering to save
' pending edits. Change handlers on the header controls set _isDirty and booHeaderRecords, which
' the navigation and close paths read; DisplayNewRow clears both after loading so its own writes
' to the controls are not counted as edits.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Partial Public Class frmAuthMaintDetail
   Inherits VirtualMaintForm

#Region "Controls"

#End Region

#Region "Constants"

#End Region

#Region "Public Classes"

	''' <summary>
	''' Holds report request values and packs them into one positional string through ToString; the
	''' receiver reads fields by position, so the order and widths of the appended segments must not
	''' change.
	''' </summary>
	Public Class STTRequestParms : Implements IReportRequestParms

      Private _dist As String
      Private _FY As String
      ''' <summary>
      ''' Four characters wide, and ToString appends it unpadded, so any replacement value must also
      ''' be exactly four characters to keep the later fields in place.
      ''' </summary>
      Private _siteNumber As String = "0000"
      Private _streamFile As String = "STT100ST.!PJSCH.!PACT"
      Private _ReportOption As ReportTitleOption
      Private _Date As Date = TELTANORDateTimePicker.ZERO_DATE
      Private _MonthYear As String = "    "
      Private _YTD As String = "N"
      Private _PayrollCycleCode As String = "   "
      Private _SummaryFlag As String = " "
      Private _AddFiscalYear As String = "N"
      Private _SSN As String = "       "
      Private _ssnMask As String
      ''' <summary>
      ''' Trailing filler appended as-is at the end of the packed string; its 3876 spaces make up
      ''' most of the record.
      ''' </summary>
      Private _rfu As String = Space(3876)
		''' <summary>
		''' Used only as the StringBuilder's initial capacity; the length ToString returns is the
		''' sum of its segments, not a value forced to SIZE.
		''' </summary>
		Public Shared ReadOnly SIZE As Integer = 4000

      Public Sub New()
      End Sub

      Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional ByVal siteNumber As String = "0000")
         Me.Dist = dist
         Me.FY = fy
         Me.[Date] = osDate
         Me.SiteNumber = siteNumber
      End Sub

      ''' <summary>
      ''' Shadows rather than Overrides, so this layout is produced only through a variable typed as
      ''' STTRequestParms or IReportRequestParms; through an Object reference the inherited ToString
      ''' runs instead.
      ''' </summary>
      Public Shadows Function ToString() As String Implements IReportRequestParms.ToString
         With New System.Text.StringBuilder(SIZE)
            ' The district is written twice: here at width 3, and again below at width 2, each
            ' padded with "0" by GetFixedLengthString.
            .Append(CoreRoutines.GetFixedLengthString(Dist, 3, "0"c, False))
            .Append(getFullYear(FY))
            .Append(SiteNumber)
            .Append(CoreRoutines.GetFixedLengthString(StreamFile, 30, " "c, True))
            .Append(CoreRoutines.GetFixedLengthString(Dist, 2, "0"c, False))
            .Append(FY)
            ' The enum's numeric value is appended unpadded, so SUB_TEACH_ASSN_UPDATE adds the two
            ' characters "10".
            .Append(CInt(ReportOption))
            .Append(CoreRoutines.GetFixedLengthString(GetReportTitle(CInt(ReportOption)), 50, " "c, True))
            .Append(_rfu)
            Return .ToString
         End With
      End Function

      Public Property Dist() As String
         Get
            Return _dist
         End Get
         Set(ByVal value As String)
            _dist = value
         End Set
      End Property

      Public Property FY() As String
         Get
            Return _FY
         End Get
         Set(ByVal value As String)
            _FY = value
         End Set
      End Property

      Public Property [Date]() As Date
         Get
            Return _Date
         End Get
         Set(ByVal value As Date)
            _Date = value
         End Set
      End Property

      Public Property StreamFile() As String
         Get
            Return _streamFile
         End Get
         Set(ByVal value As String)
            _streamFile = value
         End Set
      End Property

      Public Property SiteNumber() As String
         Get
            Return _siteNumber
         End Get
         Set(ByVal value As String)
            _siteNumber = value
         End Set
      End Property

      Friend Property ReportOption() As ReportTitleOption
         Get
            Return _ReportOption
         End Get
         Set(ByVal value As ReportTitleOption)
            _ReportOption = value
         End Set
      End Property

      Public Property MonthYear() As String
         Get
            Return _MonthYear
         End Get
         Set(ByVal value As String)
            _MonthYear = value
         End Set
      End Property

      Public Property YTD() As String
         Get
            Return _YTD
         End Get
         Set(ByVal value As String)
            _YTD = value
         End Set
      End Property

      Public Property PayrollCycleCode() As String
         Get
            Return _PayrollCycleCode
         End Get
         Set(ByVal value As String)
            _PayrollCycleCode = value
         End Set
      End Property

      Public Property SummaryFlag() As String
         Get
            Return _SummaryFlag
         End Get
         Set(ByVal value As String)
            _SummaryFlag = value
         End Set
      End Property

      Public Property AddFiscalYear() As String
         Get
            Return _AddFiscalYear
         End Get
         Set(ByVal value As String)
            _AddFiscalYear = value
         End Set
      End Property

      Public Property SSN() As String
         Get
            Return _SSN
         End Get
         Set(ByVal value As String)
            _SSN = value
         End Set
      End Property

      Public Property Rfu() As String
         Get
            Return _rfu
         End Get
         Set(ByVal value As String)
            _rfu = value
         End Set
      End Property

	End Class

#End Region

#Region "Public Enum"

	Public Enum MasterfileSortMode
		Unspecified = -1
      ByCode = 0
		ByName = 1
	End Enum


   Public Enum ReportTitleOption
      SUB_TEACH_ASSN_UPDATE = 10
   End Enum

#End Region

#Region "Delegates"
	''' <summary>
	''' Takes the clip text as its single argument.
	''' </summary>
	Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)
#End Region

#Region "Private Declaration"

#End Region

#Region "Private Function"

	''' <summary>
	''' Runs synchronously: it returns only after the reply handler has cleared both _IsSearching
	''' and _IsProcessing, and then refreshes the grid with DisplayData. The return value is always
	''' "".
	''' </summary>
	Public Function GetAuthCodeDetails() As String
		Dim strRecord As String = ""

		Cursor = Cursors.WaitCursor

		' A failure while clearing the previous rows is ignored, so the load still goes ahead.
		Try
         dtAuthCodeDetails.Rows.Clear()
		Catch ex As Exception
		End Try

		' Search key is district left-padded with zeros to 3 characters, then the full year, then
		' the auth code space-padded to 20; for example, district "7" begins the key with "007".
		strRecord = strDist.PadLeft(3, "0"c)
		' An empty strYear falls back to the user's session year.
		If strYear = "" Then
         strRecord &= getFullYear(TELTANORClass.UserYear)
		Else
         strRecord &= getFullYear(strYear)
		End If
		strRecord &= qtxtAuthCode.Text.PadRight(20, " "c)

		' Records are cached on the callback and cleared first, so ProcessAuthorizationDetail
		' reads only this request's replies from _SocketCallBack.Records.
		_SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		_SocketCallBack.ResetRecords()
		_IsSearching = True
		' Handlers are added on every call and removed by ProcessAuthorizationDetail only on
		' status "03" or "04"; a reply ending with any other status leaves them attached for the
		' next request.
		AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationDetail
		AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationDetail
		AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
      _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
      _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", CMD, "00", "Y", strRecord))

		' Busy-waits while pumping Windows messages so socket callbacks can run on this thread; if
		' neither flag is ever cleared, this loop does not end.
		If _IsSearching Then
			Do While _IsSearching
				Application.DoEvents()
			Loop
		End If

		If _IsProcessing Then
			Do While _IsProcessing
				Application.DoEvents()
			Loop
		End If

		Call DisplayData()

		Cursor = Cursors.Default

		Return ""
	End Function

	''' <summary>
	''' Shared handler for receive-complete and process-command notifications. Statuses "01" and
	''' "02" are skipped, "04" detaches and ends the wait without reading records, and "03" detaches
	''' and then parses; any other status parses while staying attached.
	''' </summary>
	Public Sub ProcessAuthorizationDetail(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

		Dim strData() As String
		Dim strTemp() As String
		Dim row As DataRow
		Dim strRecSize As String

		Select Case MH.strStatus
			Case "01", "02"
				Exit Sub
			Case "03"
				RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationDetail
				RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationDetail
				RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
			Case "04"
				RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationDetail
				RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationDetail
				RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
				_IsProcessing = False
				_IsSearching = False
				Exit Sub
		End Select
		strData = _SocketCallBack.Records
		' An empty record cache is treated as no detail rows: the wait is released and the table
		' stays empty.
		If strData(0) Is Nothing Then
			_IsProcessing = False
			_IsSearching = False
			Exit Sub
		End If

      ' Cuts the cached data into records of the size given in the message header.
      strTemp = SplitRecords(strData, CInt(MH.strRec_Size))

		For Each strRecSize In strTemp
			row = dtAuthCodeDetails.NewRow
         ' Mid$ offsets are 1-based, so the sequence is characters 28 to 35 of each record; all
         ' fields up to the change ID at 173 to 180 need records at least 180 characters long.
         row("AuthSeq") = Mid$(strRecSize, 28, 8)
			row("Account") = Mid$(strRecSize, 36, 50)
			' Seven digits with three implied decimals: "0050000" becomes 50000 / 1000 = 50. This
			' conversion is not wrapped in Try, so a blank or non-numeric value raises out of the
			' handler before the flags are cleared.
			row("AccountPct") = CDbl(Mid$(strRecSize, 86, 7)) / 1000
			row("AccountDesc") = Mid$(strRecSize, 93, 40)
			Try
				' A date that fails to parse leaves this column unassigned in the new row.
				row("AuditAddDate") = getDateFromCCYYMMDDString(Mid$(strRecSize, 133, 8))
			Catch ex As Exception
			End Try
			Try
				' An all-zero time is shown blank, and a non-numeric one falls into the Catch and
				' is also shown blank.
				If CInt(Mid$(strRecSize, 141, 8)) <> 0 Then
					row("AuditAddTime") = FormatTimeString(Mid$(strRecSize, 141, 8))
				Else
					row("AuditAddTime") = ""
				End If
			Catch ex As Exception
				row("AuditAddTime") = ""
			End Try
			row("AuditAddID") = Mid$(strRecSize, 149, 8)
			Try
				row("AuditChangeDate") = getDateFromCCYYMMDDString(Mid$(strRecSize, 157, 8))
			Catch ex As Exception
			End Try
			Try
				If CInt(Mid$(strRecSize, 165, 8)) <> 0 Then
					row("AuditChangeTime") = FormatTimeString(Mid$(strRecSize, 165, 8))
				Else
					row("AuditChangeTime") = ""
				End If
			Catch ex As Exception
				row("AuditChangeTime") = ""
			End Try
			row("AuditChangeID") = Mid$(strRecSize, 173, 8)
         dtAuthCodeDetails.Rows.Add(row)
		Next

		' The flags are cleared only after every row is added, so GetAuthCodeDetails does not call
		' DisplayData on a half-filled table.
		_IsProcessing = False
		_IsSearching = False
	End Sub

	Private Sub grdMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdAuthDetails.KeyDown
      ' Enter opens the account lookup only when the current grid column is the second column
      ' (index 1); any error from the lookup is swallowed.
      If e.KeyValue = Keys.Enter AndAlso grdAuthDetails.ColIndex = grdAuthDetails.Columns(1).Index Then
			Try
				Call LaunchAccountLookup()
			Catch ex As Exception
			End Try
		End If
	End Sub

	''' <summary>
	''' Any click while the second grid column (index 1) is current opens the same account lookup as
	''' Enter.
	''' </summary>
	Private Sub grdMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAuthDetails.MouseClick
		Try
         If grdAuthDetails.ColIndex = grdAuthDetails.Columns(1).Index Then
            Call LaunchAccountLookup()
         End If
      Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Every header edit marks the form dirty and flags the header for saving. Programmatic writes
	''' from DisplayNewRow fire these too, which is why it resets both flags after loading.
	''' </summary>
	Private Sub qtxtAuthCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtxtReason.TextChanged, qtxtLocation.TextChanged, qtxtEmpAccessID.TextChanged, qtxtAuthCode.TextChanged, qtxtEmpName.TextChanged
		booHeaderRecords = True
		_isDirty = True
	End Sub

	Private Sub qdtpExpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qdtpStartDate.ValueChanged, qdtpExpDate.ValueChanged
		booHeaderRecords = True
		_isDirty = True
	End Sub

	Private Sub mskStartTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskSSN1.TextChanged, mskStartTime.TextChanged, mskExpDate.TextChanged
		booHeaderRecords = True
		_isDirty = True
	End Sub

	Private Sub qcmbStatus_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbStatus.SelectedValueChanged
		booHeaderRecords = True
		_isDirty = True
	End Sub

	''' <summary>
	''' Blanks every header control and audit label. The Text and value writes fire the change
	''' handlers and so set _isDirty; callers must reset it afterwards. The return value is always
	''' "".
	''' </summary>
	Private Function ClearScreen() As String
		qtxtAuthCode.Text = ""
		qtxtEmpAccessID.Text = ""
		qtxtEmpName.Text = ""
		qtxtLocation.Text = ""
		qtxtReason.Text = ""
      qdtpExpDate.ClearDate()
      qdtpStartDate.ClearDate()
		lblAddAuditDate.Text = ""
		lblAddAuditID.Text = ""
		lblAddAuditTime.Text = ""
		lblChangeAuditDate.Text = ""
		lblChangeAuditID.Text = ""
		lblChangeAuditTime.Text = ""
		qcmbStatus.SelectedValue = ""

		mskExpDate.Text = ""
		mskSSN1.Text = ""
		mskStartTime.Text = ""
		Return ""
	End Function

	''' <summary>
	''' Each time focus enters a non-blank cell in column 3, that cell's value is added to
	''' dblPercentRemaining. Entering the same 25 cell twice adds 50 in total, and a non-numeric
	''' value is swallowed without changing the total.
	''' </summary>
	Private Sub grdAuthDetails_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAuthDetails.CellEnter
		Try
			If e.ColumnIndex = 3 Then
				If Not grdAuthDetails(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
					If grdAuthDetails(e.ColumnIndex, e.RowIndex).Value.ToString.Trim <> "" Then
						dblPercentRemaining += CDbl(grdAuthDetails(e.ColumnIndex, e.RowIndex).Value.ToString)
					End If
				End If
			End If
		Catch ex As Exception
		End Try
   End Sub

	Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
      grdAuthDetails.OutputGrid()
	End Sub

	Private Sub tsbFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFirst.Click, tsbFirst.Click
		ShowFirstEmployee()
	End Sub

	Private Sub tsbPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrevious.Click, tsbPrevious.Click
		ShowPreviousEmployee()
	End Sub

	Private Sub tsbNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNext.Click, tsbNext.Click
		ShowNextEmployee()
	End Sub

	Private Sub tsbLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmLast.Click, tsbLast.Click
		ShowLastEmployee()
	End Sub

	''' <summary>
	''' The four navigation methods share one flow: stop if the parent list is missing or empty,
	''' disable the form, resolve unsaved edits outside query mode (Yes saves and stops if saving
	''' fails, Cancel stops, No discards the dirty flag), then load the parent's adjacent record.
	''' Every early exit after disabling turns Enabled back on.
	''' </summary>
	Private Sub ShowFirstEmployee()
		If _frmAuthMaint Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes.RowCount < 1 Then Exit Sub
		' Invalid field input stops the move before the form is disabled.
		If ValidateChildren() = False Then Exit Sub

		Enabled = False
		If Not (Mode = TELTANOREnumerations.DATA_FORM_MODE.QUERY_MODE) Then
			If _isDirty Then
				Dim results As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before continuing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If results = System.Windows.Forms.DialogResult.Yes Then
					If Not SaveData() Then
						Enabled = True
						Exit Sub
					End If
				ElseIf results = System.Windows.Forms.DialogResult.Cancel Then
					Enabled = True
					Exit Sub
				Else
					_isDirty = False
				End If
			End If
		End If
		' A Nothing result from the parent makes DisplayNewRow return without changing the screen.
		Call DisplayNewRow(_frmAuthMaint.GetNextRecord(Browse_Records.FirstRec.ToString))
		Enabled = True
	End Sub

	Private Sub ShowPreviousEmployee()
		If _frmAuthMaint Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes.RowCount < 1 Then Exit Sub
		Enabled = False

		If Not (Mode = TELTANOREnumerations.DATA_FORM_MODE.QUERY_MODE) Then
			If _isDirty Then
				Dim results As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before continuing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If results = System.Windows.Forms.DialogResult.Yes Then
					If Not SaveData() Then
						Enabled = True
						Exit Sub
					End If
				ElseIf results = System.Windows.Forms.DialogResult.Cancel Then
					Enabled = True
					Exit Sub
				Else
					_isDirty = False
				End If
			End If
		End If
		Call DisplayNewRow(_frmAuthMaint.GetNextRecord(Browse_Records.PreviousRec.ToString))
		Enabled = True
	End Sub

	Private Sub ShowLastEmployee()
		If _frmAuthMaint Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes.RowCount < 1 Then Exit Sub
		Enabled = False

		If Not (Mode = TELTANOREnumerations.DATA_FORM_MODE.QUERY_MODE) Then
			If _isDirty Then
				Dim results As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before continuing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If results = System.Windows.Forms.DialogResult.Yes Then
					If Not SaveData() Then
						Enabled = True
						Exit Sub
					End If
				ElseIf results = System.Windows.Forms.DialogResult.Cancel Then
					Enabled = True
					Exit Sub
				Else
					_isDirty = False
				End If
			End If
		End If
		Call DisplayNewRow(_frmAuthMaint.GetNextRecord(Browse_Records.LastRec.ToString))
		Enabled = True
	End Sub

	Private Sub ShowNextEmployee()
		If _frmAuthMaint Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes Is Nothing Then Exit Sub
		If _frmAuthMaint.grdAuthorizationCodes.RowCount < 1 Then Exit Sub
		Enabled = False

		If Not (Mode = TELTANOREnumerations.DATA_FORM_MODE.QUERY_MODE) Then
			If _isDirty Then
				Dim results As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before continuing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If results = System.Windows.Forms.DialogResult.Yes Then
					If Not SaveData() Then
						Enabled = True
						Exit Sub
					End If
				ElseIf results = System.Windows.Forms.DialogResult.Cancel Then
					Enabled = True
					Exit Sub
				Else
					_isDirty = False
				End If
			End If
		End If
		Call DisplayNewRow(_frmAuthMaint.GetNextRecord(Browse_Records.NextRec.ToString))
		Enabled = True
	End Sub

	''' <summary>
	''' Takes a row from the parent list and shows it in the form. A Nothing row leaves the screen
	''' untouched. booFormLoaded stays False while the controls are filled, and the detail grid is
	''' reloaded through GetAuthCodeDetails before the dirty flags are cleared. The return value is
	''' always "".
	''' </summary>
	Private Function DisplayNewRow(ByVal row As DataRowView) As String
		If row Is Nothing Then Return ""
		ClearScreen()
		grdAuthDetails.Rows.Clear()
		CurrentRow = row
		booFormLoaded = False
		' In add mode the auth code box is left blank and made editable along with the name box;
		' otherwise it shows the stored code.
		If Not (Mode = TELTANOREnumerations.DATA_FORM_MODE.ADD_RECORD_MODE) Then
			qtxtAuthCode.Text = CurrentRow.Item("AuthCode").ToString
		Else
			qtxtAuthCode.Enabled = True
			qtxtAuthCode.Editable = True
			qtxtAuthCode.BackColor = qtxtAuthCode.BackColorOnFocus
			qtxtEmpName.Enabled = True
			qtxtEmpName.Editable = True
		End If
		qtxtEmpAccessID.Text = CurrentRow.Item("EmpID").ToString()
		mskSSN1.Text = CurrentRow.Item("SSN").ToString
		qtxtEmpName.Text = Trim(CurrentRow.Item("EmpName").ToString)
		qtxtLocation.Text = Trim(CurrentRow.Item("Location").ToString)
		qtxtReason.Text = Trim(CurrentRow.Item("ReasonCode").ToString)
		qcmbStatus.SelectedValue = CurrentRow.Item("Status").ToString
		' A start or expiry date that CDate cannot parse leaves the picker in the cleared state
		' set by ClearScreen.
		Try
			qdtpStartDate.Value = CDate(CurrentRow.Item("StartDate").ToString)
		Catch ex As Exception
		End Try
      mskStartTime.Text = CurrentRow.Item("StartTime").ToString
		Try
         qdtpExpDate.Value = CDate(CurrentRow.Item("ExpDate").ToString)
		Catch ex As Exception
		End Try
		mskExpDate.Text = CurrentRow.Item("ExpTime").ToString

		If Not (Mode = TELTANOREnumerations.DATA_FORM_MODE.ADD_RECORD_MODE) Then
			' Audit details are shown only for records already stored; rows marked "Add" in
			' RecordChanged get blank audit labels and delete values.
			If Not CurrentRow.Item("RecordChanged").ToString = "Add" Then
				lblAddAuditDate.Text = ""
				Try
					lblAddAuditDate.Text = CDate(CurrentRow.Item("AuditAddDate").ToString).ToString("MM/dd/yyyy")
				Catch ex As Exception
				End Try
				' "HH" is the 24-hour clock: 14:05:09 shows as "14:05:09.00".
				lblAddAuditTime.Text = CDate(CurrentRow.Item("AuditAddTime").ToString).ToString("HH:mm:ss.ff")
				lblAddAuditID.Text = CurrentRow.Item("AuditAddID").ToString
				lblChangeAuditDate.Text = ""
				Try
               ' A change date equal to the picker's zero date means no change has been recorded,
               ' so the label stays blank.
               If CDate(CurrentRow.Item("AuditChangeDate").ToString) <> TELTANORDateTimePicker2.ZERO_DATE Then
						lblChangeAuditDate.Text = CDate(CurrentRow.Item("AuditChangeDate").ToString).ToString("MM/dd/yyyy")
					End If
				Catch ex As Exception
            End Try
				If CurrentRow.Item("AuditChangeTime").ToString = "" Then
					lblChangeAuditTime.Text = ""
				Else
					lblChangeAuditTime.Text = CDate(CurrentRow.Item("AuditChangeTime").ToString).ToString("HH:mm:ss.ff")
				End If
				lblChangeAuditID.Text = CurrentRow.Item("AuditChangeID").ToString
            ' The delete audit values are not displayed; they are held in fields for use elsewhere
            ' in the form.
            strHoldDeleteDate = CurrentRow.Item("AuditDelDate").ToString
            strHoldDeleteTime = CurrentRow.Item("AuditDelTime").ToString
            strHoldDeleteID = CurrentRow.Item("AuditDelID").ToString
			Else
				lblAddAuditDate.Text = ""
				lblAddAuditID.Text = ""
            lblAddAuditTime.Text = ""
            lblChangeAuditDate.Text = ""
            lblChangeAuditID.Text = ""
            lblChangeAuditTime.Text = ""
            strHoldDeleteDate = ""
            strHoldDeleteID = ""
            strHoldDeleteTime = ""

			End If
		Else
			lblAddAuditDate.Text = ""
			lblAddAuditID.Text = ""
         lblAddAuditTime.Text = ""
         lblChangeAuditDate.Text = ""
         lblChangeAuditID.Text = ""
         lblChangeAuditTime.Text = ""
         strHoldDeleteDate = ""
         strHoldDeleteID = ""
         strHoldDeleteTime = ""

		End If

      GetAuthCodeDetails()
		booFormLoaded = True
		' Resetting here, after every control write and the grid load, discards the dirty marks
		' those writes caused.
		_isDirty = False
      booHeaderRecords = False

		' A row that is still pending as an add puts the form into add mode and keeps the header
		' flagged so it is saved.
		If CurrentRow.Item("RecordChanged").ToString = "Add" Then
			Mode = TELTANOREnumerations.DATA_FORM_MODE.ADD_RECORD_MODE
			booHeaderRecords = True
		End If

		Return ""
	End Function

	''' <summary>
	''' Closes only after a successful save. On failure, the parent form's status message is shown
	''' only when this form has no message of its own.
	''' </summary>
	Private Sub tsmSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveClose.Click, tsbSaveClose.Click
		If Not SaveData() Then
			If Not (_frmAuthMaint Is Nothing) Then
				If Me.SSManager.getStatusMessage = "" Then
					DisplayStatus(_frmAuthMaint.SSManager.getStatusMessage)
				End If
			End If
		Else
			Me.Close()
		End If
	End Sub

	''' <summary>
	''' Unlike the navigation methods, this prompt runs in every mode. Cancel keeps the form open,
	''' Yes closes only if _isSaved confirms the save, and No closes and discards the edits.
	''' </summary>
	Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
		If _isDirty Then
			Dim results As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
			If results = System.Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			ElseIf results = System.Windows.Forms.DialogResult.Yes Then
				SaveData()
				If Not _isSaved Then
					Exit Sub
				End If
			End If
		End If
		Me.Close()
	End Sub

	Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
		' Any error raised while printing is ignored, so the click handler never reports a print
		' failure.
		On Error Resume Next

      Call PrintForm(Me)
	End Sub

#End Region
End Class
