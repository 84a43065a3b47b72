' Implements the framework overrides for the authorization-code detail form: it loads one header
' row and its account split lines into the screen, validates them, and saves them. On load the
' header fields come from CurrentRow, and DisplayData fills the detail grid from
' dtAuthCodeDetails, where each grid row's RowChanged cell marks it as unchanged, added, changed
' or deleted. SaveData first runs ValidateData, which checks the input and also sets the add,
' change and delete flags and counts. It then sends the header through a frmAuthMaint instance and
' applies deletes, adds and changes in that order, stopping at the first step that sets
' _UpdateFailed. Form and grid layouts are restored on load and stored again on close unless the
' window is minimized.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmAuthMaintDetail
    Inherits VirtualMaintForm
    ''' <summary>
    ''' The caller argument is ignored; the form always closes itself.
    ''' </summary>
    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    Public Overrides Function DeleteData() As Boolean
    End Function

    Public Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function

    ''' <summary>
    ''' Rebuilds the detail grid from dtAuthCodeDetails, one grid row per table row, and recomputes
    ''' two running values that the rest of the form reads: the highest sequence number in use and
    ''' the percentage not yet allocated.
    ''' </summary>
    Public Overrides Sub DisplayData()
        Dim tblAuthCodeDetails As DataTable

        tblAuthCodeDetails = dtAuthCodeDetails

        ' Both running values start fresh on every call. For rows with AccountPct 60 and 40,
        ' dblPercentRemaining ends at 100 - 60 - 40 = 0.
        intLastSeq = 0
        dblPercentRemaining = 100
        ' booBuildingScreen is True only while the fill loop runs and is reset right after it.
        booBuildingScreen = True
        For Each Row As DataRow In tblAuthCodeDetails.Rows
            grdAuthDetails.AddRow()
            ' If any field of a row fails to convert, the rest of that row is skipped. The row
            ' keeps the cells already written, and the loop goes on to the next table row.
            Try
                grdAuthDetails.Item("Sequence", grdAuthDetails.RowCount - 1).Value = Row("AuthSeq").ToString()
                ' Stored account numbers are shown through internalAcctControl's formatting.
                ' ValidateData later parses them back through the same control.
                grdAuthDetails.Item("Account", grdAuthDetails.RowCount - 1).Value = internalAcctControl.FormatAcct(Row("Account").ToString())
                ' The percent is written by column index 3. ValidateData reads it by the name
                ' "AcctPct" and focuses index 3 for percent errors, so index and name must point
                ' at the same column.
                grdAuthDetails.SetCellValue(3, grdAuthDetails.RowCount - 1, Row("AccountPct").ToString())
                ' The string is converted to Double implicitly before it is subtracted.
                dblPercentRemaining -= Row("AccountPct").ToString()
                grdAuthDetails.Item("AcctDesc", grdAuthDetails.RowCount - 1).Value = Row("AccountDesc").ToString()
                grdAuthDetails.Item("AddAuditDate", grdAuthDetails.RowCount - 1).Value = Row("AuditAddDate").ToString()
                grdAuthDetails.Item("AddAuditTime", grdAuthDetails.RowCount - 1).Value = Row("AuditAddTime").ToString()
                grdAuthDetails.Item("AddAuditID", grdAuthDetails.RowCount - 1).Value = Row("AuditAddID").ToString()
                grdAuthDetails.Item("ChangeAuditDate", grdAuthDetails.RowCount - 1).Value = Row("AuditChangeDate").ToString()
                grdAuthDetails.Item("ChangeAuditTime", grdAuthDetails.RowCount - 1).Value = Row("AuditChangeTime").ToString()
                grdAuthDetails.Item("ChangeAuditID", grdAuthDetails.RowCount - 1).Value = Row("AuditChangeID").ToString()
                ' An empty RowChanged marks a row as loaded and unchanged. ValidateData still
                ' counts its percent in the total but puts it in none of the add, change or delete
                ' lists.
                grdAuthDetails.Item("RowChanged", grdAuthDetails.RowCount - 1).Value = ""
                ' Keeps the maximum, not the last, sequence number. For AuthSeq values 1, 3, 2
                ' read in that order, intLastSeq ends at 3.
                If CInt(Row("AuthSeq").ToString()) > intLastSeq Then intLastSeq = CInt(Row("AuthSeq").ToString())
            Catch ex As Exception

            End Try

        Next

        booBuildingScreen = False

        ' Releases only the local reference; the dtAuthCodeDetails field still holds the table.
        tblAuthCodeDetails = Nothing

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' All status text on this form goes through the status strip manager. SaveData later reads
    ''' that text back to decide whether to show the parent form's message instead.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        SSManager.setStatusMessage(msg)
    End Sub

    Public Overrides Sub GetData()

    End Sub

    ''' <summary>
    ''' The parameters are ignored and the call is forwarded to the parameterless overload.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        Call GetData()
    End Sub

    ''' <summary>
    ''' Validates the screen and saves it, returning True only when validation passed and no save
    ''' step set _UpdateFailed. While a save is running, booBtnProcessing is True, so a second call
    ''' returns False at once without touching anything.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean

        Dim blnAllRecordsSaved As Boolean = True

        If Not booBtnProcessing Then
            ' ValidateChildren runs the controls' own validation first. ValidateData then checks
            ' the form rules and sets the booAddRecords, booChangeRecords and booDeleteRecords
            ' flags used below.
            If Me.ValidateChildren() Then
                If ValidateData() Then
                    Cursor = Cursors.WaitCursor
                    booBtnProcessing = True
                    ' _isSaved and _UpdateFailed are reset here so that the checks below, and the
                    ' closing handler, see only the outcome of this save.
                    _isSaved = False
                    _UpdateFailed = False
                    ' A maintenance form is created only when none exists yet, and is kept for
                    ' later saves. It is given the same district and year as this form so its
                    ' record routines work on the same set.
                    If _frmAuthMaint Is Nothing Then
                        _frmAuthMaint = New frmAuthMaint(Nothing, Nothing, Nothing, 0)
                        _frmAuthMaint.strDist = strDist
                        _frmAuthMaint.strYear = strYear
                    End If
                    ' The header row is sent only when booHeaderRecords is set. The load handler
                    ' sets it for rows marked "Add". It is added or saved according to the current
                    ' mode, and in any other mode nothing is sent.
                    If booHeaderRecords Then
                        Select Case Me.Mode
                            Case Is = DATA_FORM_MODE.ADD_RECORD_MODE
                                _frmAuthMaint.AddRecords(BuildHeaderRecord)
                            Case Is = DATA_FORM_MODE.CHANGE_RECORD_MODE
                                _frmAuthMaint.SaveRecords(BuildHeaderRecord)
                        End Select
                    End If
                    ' Deletes run before adds and changes. Each later step runs only if no earlier
                    ' step set _UpdateFailed.
                    If booDeleteRecords Then
                        DeleteRecords()
                    End If
                    If Not (_UpdateFailed) Then
                        If booAddRecords Then
                            AddRecords()
                        End If
                        If Not (_UpdateFailed) Then
                            If booChangeRecords Then
                                SaveRecords()
                            End If
                            If Not (_UpdateFailed) Then
                                ' The success message and the parent refresh happen only when some
                                ' step set _isSaved. A save that wrote nothing still falls through
                                ' and returns True.
                                If _isSaved Then
                                    DisplayStatus("Update Complete")
                                    If booUpdateMaintForm Then
                                        _frmAuthMaint.GetHeaderRecords()
                                    End If
                                End If
                                If _frmAuthMaint IsNot Nothing Then
                                    ' If this form has no status message, the maintenance form's
                                    ' message is copied here so that messages raised during its
                                    ' save are still shown.
                                    If SSManager.getStatusMessage = "" Then
                                        DisplayStatus(_frmAuthMaint.SSManager.getStatusMessage)
                                    End If
                                End If
                                ' Only a fully successful pass clears _isDirty. Every failure
                                ' branch restores the cursor and the processing flag but leaves
                                ' the form dirty.
                                _isDirty = False
                                Cursor = Cursors.Default
                                booBtnProcessing = False
                                Return True
                            Else
                                Cursor = Cursors.Default
                                booBtnProcessing = False
                            End If
                        Else
                            Cursor = Cursors.Default
                            booBtnProcessing = False
                        End If
                    Else
                        Cursor = Cursors.Default
                        booBtnProcessing = False
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a one-row table with the same columns as dtAuthorizationHeaders. Clone copies the
    ''' schema without the data. The row is filled from the header controls in the form expected by
    ''' the maintenance form's AddRecords and SaveRecords.
    ''' </summary>
    Private Function BuildHeaderRecord() As DataTable
        Dim dtCopy As DataTable = dtAuthorizationHeaders.Clone()
        Dim drCopy As DataRow = dtCopy.NewRow()

        drCopy.Item("Year") = strYear
        drCopy.Item("District") = strDist
        drCopy.Item("AuthCode") = qtxtAuthCode.Text
        drCopy.Item("EmpID") = qtxtEmpAccessID.Text
        drCopy.Item("SSN") = mskSSN1.Text
        drCopy.Item("EmpName") = qtxtEmpName.Text
        drCopy.Item("Location") = qtxtLocation.Text
        drCopy.Item("ReasonCode") = qtxtReason.Text
        drCopy.Item("StartDate") = qdtpStartDate.DateOnScreen.ToString
        drCopy.Item("StartTime") = mskStartTime.Text
        drCopy.Item("ExpDate") = qdtpExpDate.DateOnScreen.ToString
        drCopy.Item("ExpTime") = mskExpDate.Text
        drCopy.Item("Status") = qcmbStatus.SelectedValue.ToString()

        ' An empty audit label is stored as TELTANORDateTimePicker2.ZERO_DATE instead of an empty
        ' string. The change and delete dates follow the same rule.
        If (lblAddAuditDate.Text = "") Then
            drCopy.Item("AuditAddDate") = TELTANORDateTimePicker2.ZERO_DATE
        Else
            drCopy.Item("AuditAddDate") = CDate(lblAddAuditDate.Text)
        End If
        drCopy.Item("AuditAddTime") = lblAddAuditTime.Text
        drCopy.Item("AuditAddID") = lblAddAuditID.Text

        If (lblChangeAuditDate.Text = "") Then
            drCopy.Item("AuditChangeDate") = TELTANORDateTimePicker2.ZERO_DATE
        Else
            drCopy.Item("AuditChangeDate") = CDate(lblChangeAuditDate.Text)
        End If
        drCopy.Item("AuditChangeTime") = lblChangeAuditTime.Text
        drCopy.Item("AuditChangeID") = lblChangeAuditID.Text

        ' The delete audit values are never shown on screen. They were held when the form loaded
        ' so that saving the header writes them back as they were.
        If (strHoldDeleteDate = "") Then
            drCopy.Item("AuditDelDate") = TELTANORDateTimePicker2.ZERO_DATE
        Else
            drCopy.Item("AuditDelDate") = strHoldDeleteDate
        End If
        drCopy.Item("AuditDelTime") = strHoldDeleteTime
        drCopy.Item("AuditDelID") = strHoldDeleteID

        ' RecordChanged tells the receiving form how to treat the row: "Yes" for an update, "Add"
        ' for a new record. In any other mode the column is left unset.
        Select Case Me.Mode
            Case Is = DATA_FORM_MODE.CHANGE_RECORD_MODE
                drCopy.Item("RecordChanged") = "Yes"
            Case Is = DATA_FORM_MODE.ADD_RECORD_MODE
                drCopy.Item("RecordChanged") = "Add"
        End Select

        dtCopy.Rows.Add(drCopy)

        Return dtCopy

    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    ''' <summary>
    ''' Checks the header and every grid row in a fixed order, stopping at the first failure with a
    ''' status message and a focused control. Along the way it counts rows to add, change and
    ''' delete, and it sums the active percentages, which must total exactly 100.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        Dim strRowChanged As String
        Dim dblPercent As Double
        Dim i As Integer

        dblPercent = 0

        ' This check comes before the flags and counters are reset, so an empty auth code returns
        ' with the values left by the previous run.
        If ((qtxtAuthCode.Text is nothing) OrElse (qtxtAuthCode.Text.Trim() = "")) Then
            DisplayStatus("Auth Code is required")
            qtxtAuthCode.Focus()
            Return False
        End If

        booDeleteRecords = False
        intDelete = 0
        booAddRecords = False
        intAdd = 0
        booChangeRecords = False
        intChange = 0

        ' A header with status "D" may have no detail rows at all.
        If Not (qcmbStatus.SelectedValue is Nothing) Then
            If qcmbStatus.SelectedValue.ToString = "D" Then
                If grdAuthDetails.RowCount > 0 Then
                    DisplayStatus("Details are not allowed for Deleted records.")
                    qcmbStatus.Focus()
                    Return False
                End If
            End If
        End If

        If ((qcmbStatus.SelectedValue is Nothing) OrElse (qcmbStatus.SelectedValue.ToString().Trim() = "")) Then
            DisplayStatus("Status is required.")
            qcmbStatus.Focus()
            Return False
        End If

        ' At least one detail row is needed. On failure focus moves to the auth code box, not to
        ' the grid.
        If ((grdAuthDetails is Nothing) OrElse (grdAuthDetails.RowCount() = 0)) Then
            DisplayStatus("At least one detail is required.")
            qtxtAuthCode.Focus()
            Return False
        End If

        For i = 0 To grdAuthDetails.RowCount - 1
            If grdAuthDetails.Item("Account", i).Value Is Nothing Then
                DisplayStatus("Account is required")
                grdAuthDetails.GotoCell(i, 2, True)
                Return False
            Else
                ' The grid text is put back through internalAcctControl, and its ClipText is what
                ' gets checked. An empty ClipText counts as a missing account, just like a Nothing
                ' cell.
                internalAcctControl.Text = grdAuthDetails.Item("Account", i).Value.ToString()
                If internalAcctControl.ClipText = "" Then
                    DisplayStatus("Account is required")
                    grdAuthDetails.GotoCell(i, 2, True)
                    Return False
                Else
                    If ValidateAccountNumbers(internalAcctControl.ClipText) = False Then
                        DisplayStatus("Invalid account")
                        grdAuthDetails.GotoCell(i, 2, True)
                        Return False
                    End If
                End If
            End If
            If grdAuthDetails.Item("AcctPct", i).Value Is Nothing OrElse grdAuthDetails.Item("AcctPct", i).Value.ToString.Trim = "" Then
                DisplayStatus("Percent is required")
                grdAuthDetails.GotoCell(i, 3, True)
                Return False
            End If
            ' Only rows with a non-Nothing RowChanged are classified and summed. Rows with "D" are
            ' counted for deletion but add nothing to the percent total.
            If (grdAuthDetails.Item("RowChanged", i).Value IsNot Nothing) Then
                strRowChanged = grdAuthDetails.Item("RowChanged", i).Value.ToString
                Select Case strRowChanged
                    Case Is = "Add"
                        booAddRecords = True
                        intAdd += 1
                        dblPercent += grdAuthDetails.Item("AcctPct", i).Value.ToString
                    Case Is = "D"
                        booDeleteRecords = True
                        intDelete += 1
                    Case Is = "Yes"
                        booChangeRecords = True
                        intChange += 1
                        dblPercent += grdAuthDetails.Item("AcctPct", i).Value.ToString
                    Case Else
                        dblPercent += grdAuthDetails.Item("AcctPct", i).Value.ToString
                End Select
                ' The running total is checked after each row, rounded to 3 decimals. Rows of 60
                ' and then 50 fail on the second row (110 > 100), and the focus goes to that row's
                ' percent cell.
                If Math.Round(dblPercent, 3) > 100 Then
                    DisplayStatus("Percent total may not be more than 100")
                    grdAuthDetails.GotoCell(i, 3, True)
                    Return False
                End If
                strRowChanged = ""
            End If
        Next i
        Try
            ' The final total must equal 100 after rounding. For 33.3333 + 33.3333 + 33.3334 the
            ' sum rounds to 100.000 and passes. A total of 90 fails, and the focus goes to the
            ' first row's percent cell.
            If Math.Round(dblPercent, 3) <> 100 AndAlso grdAuthDetails.RowCount > 0 Then
                DisplayStatus("Percent total must equal 100")
                grdAuthDetails.GotoCell(0, 3, True)
                Return False
            End If
        Catch ex As Exception

        End Try

        Return True

    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function


#Region " Instance Variables                 "
    ''' <summary>
    ''' Assigned values are discarded, and reading always returns the default Color value.
    ''' </summary>
    Public Overloads Overrides Property HatchColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Friend Property EMPMASK As String
        Get
            Return _EMPMASK
        End Get
        Set(ByVal value As String)
            _EMPMASK = value
        End Set
    End Property


    Friend ReadOnly Property CurrPresets As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get
    End Property

    ''' <summary>
    ''' The properties with private setters can be set only by this class's own code. Outside
    ''' callers can read them but not replace them.
    ''' </summary>
    Public Property CurrReportRequestResponse As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    Public Property CurrOutStandingDate As DateTime
        Get
            Return _currOutStandingDate
        End Get
        Private Set(ByVal value As DateTime)
            _currOutStandingDate = value
        End Set
    End Property

    Public Property CurrWarrantType As String
        Get
            Return _currWarrantType
        End Get
        Private Set(ByVal value As String)
            _currWarrantType = value
        End Set
    End Property

    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Private Set(ByVal value As Object)
            _caller = value
        End Set
    End Property

    Public ReadOnly Property SSManager As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Public Property CurrReportReqParms As STTRequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal value As STTRequestParms)
            _currReportReqParms = value
        End Set
    End Property
#End Region

#Region " Toolstrip events"

    ''' <summary>
    ''' Focus moves to the tool strip as soon as the pointer enters it. Any exception from Focus is
    ''' ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Form events"

    ''' <summary>
    ''' When there are unsaved edits, Cancel keeps the form open, and Yes saves and keeps the form
    ''' open unless the save set _isSaved. No closes without saving. Presets, when retained, and
    ''' layout settings are stored on every close that gets past these checks.
    ''' </summary>
    Private Sub frmSTT020_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _isDirty Then
            Dim msgresult As DialogResult
            msgresult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If msgresult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf msgresult = Windows.Forms.DialogResult.Yes Then
                SaveData()
                If Not _isSaved Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If
        SaveSettings()
    End Sub
    ''' <summary>
    ''' The form and grid layouts are read under the "frmAuthMaintDetail" key. SaveSettings writes
    ''' under the same key, so both must change together.
    ''' </summary>
    Private Sub LoadFormDimensions()
        SaveCustomSettings.LoadFormSettings(Me, "frmAuthMaintDetail", 927, 691)
        SaveCustomSettings.LoadGridSettings(Me.grdAuthDetails, True, True, True, "frmAuthMaintDetail")
        Call CoreRoutines.ValidateFormSizing(Me, 635, 369, 0, 0, -1, -1, -1, -1)
    End Sub
    Private Sub SaveSettings()
        ' Nothing is stored while the window is minimized, so the minimized size never replaces
        ' the last normal layout.
        If Me.WindowState <> FormWindowState.Minimized Then
            SaveCustomSettings.SaveFormSettings(Me, "frmAuthMaintDetail")
            SaveCustomSettings.SaveGridSettings(Me.grdAuthDetails, True, True, True, "frmAuthMaintDetail")
        End If
    End Sub

    ''' <summary>
    ''' Any key press on the form clears the status message.
    ''' </summary>
    Private Sub frmSTT020_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            DisplayStatus(Nothing)
        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region " Form Load"
    ''' <summary>
    ''' Fills the screen in a fixed order. Layout and dropdowns come first, then the header from
    ''' CurrentRow, then the grid columns and details, then security locks. Last come the mode and
    ''' dirty adjustments that must see the final control values.
    ''' </summary>
    Private Sub frmAuthMaint_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The date pickers start empty. If the row's dates fail to convert below, they stay
            ' blank instead of showing a default date.
            qdtpExpDate.ClearDate()
            qdtpStartDate.ClearDate()
        Catch
        End Try

        Call LoadFormDimensions()
        ' The dropdowns are loaded before qcmbStatus.SelectedValue is assigned from the row, so
        ' the value has an item to match.
        Call LoadHardCodedDropdowns()
        ClearScreen()
        If CurrentRow IsNot Nothing Then
            ' Only in add mode are the auth code and employee name boxes unlocked. The auth code
            ' box also takes its on-focus colour to show that it is editable.
            If Mode <> DATA_FORM_MODE.ADD_RECORD_MODE Then
                qtxtAuthCode.Text = CurrentRow.Item("AuthCode").ToString()
            Else
                qtxtAuthCode.Enabled = True
                qtxtAuthCode.Editable = True
                qtxtAuthCode.BackColor = qtxtAuthCode.BackColorOnFocus
                qtxtEmpName.Enabled = True
                qtxtEmpName.Editable = True
            End If

            qtxtEmpAccessID.Text = CurrentRow.Item("EmpID").ToString()
            mskSSN1.Text = CurrentRow.Item("SSN").ToString()
            qtxtEmpName.Text = Trim(CurrentRow.Item("EmpName").ToString())
            qtxtLocation.Text = Trim(CurrentRow.Item("Location").ToString())
            qtxtReason.Text = Trim(CurrentRow.Item("ReasonCode").ToString())
            qcmbStatus.SelectedValue = CurrentRow.Item("Status").ToString()
            Try
                qdtpStartDate.Value = CDate(CurrentRow.Item("StartDate").ToString())
            Catch ex As Exception

            End Try
            mskStartTime.Text = CurrentRow.Item("StartTime").ToString()
            Try
                qdtpExpDate.Value = CDate(CurrentRow.Item("ExpDate").ToString())
            Catch ex As Exception

            End Try
            mskExpDate.Text = CurrentRow.Item("ExpTime").ToString()
            ' Audit labels are filled only for records that already exist in storage: the form is
            ' not in add mode and the row is not marked "Add". Dates are shown as MM/dd/yyyy and
            ' times as HH:mm:ss.ff.
            If Mode <> DATA_FORM_MODE.ADD_RECORD_MODE AndAlso CurrentRow.Item("RecordChanged").ToString() <> "Add" Then
                lblAddAuditDate.Text = ""
                Try
                    lblAddAuditDate.Text = CDate(CurrentRow.Item("AuditAddDate").ToString()).ToString("MM/dd/yyyy")
                Catch ex As Exception

                End Try
                lblAddAuditTime.Text = CDate(CurrentRow.Item("AuditAddTime").ToString()).ToString("HH:mm:ss.ff")
                lblAddAuditID.Text = CurrentRow.Item("AuditAddID").ToString()
                lblChangeAuditDate.Text = ""
                Try
                    ' A change date equal to ZERO_DATE means never changed, so the label stays
                    ' blank.
                    If CDate(CurrentRow.Item("AuditChangeDate").ToString()) <> TELTANORDateTimePicker2.ZERO_DATE Then lblChangeAuditDate.Text = CDate(CurrentRow.Item("AuditChangeDate").ToString()).ToString("MM/dd/yyyy")
                Catch ex As Exception

                End Try
                If CurrentRow.Item("AuditChangeTime").ToString() = "" Then
                    lblChangeAuditTime.Text = ""
                Else
                    lblChangeAuditTime.Text = CDate(CurrentRow.Item("AuditChangeTime").ToString()).ToString("HH:mm:ss.ff")
                End If
                lblChangeAuditID.Text = CurrentRow.Item("AuditChangeID").ToString()

                ' The delete audit values are held in fields, not labels. BuildHeaderRecord writes
                ' them back unchanged.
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
            qtxtAuthCode.Enabled = True
            qtxtAuthCode.Editable = True
            qtxtAuthCode.BackColor = qtxtAuthCode.BackColorOnFocus
            qtxtEmpName.Enabled = True
            qtxtEmpName.Editable = True
        End If
        ' The grid columns are set up before the details are fetched.
        Call SetupGridColumnns()

        GetAuthCodeDetails()


        ' Without maintenance rights every input, the grid, and the save, add and delete commands
        ' are disabled, leaving the form read-only.
        If Not UserSecurityManager.USERSEC_SCS500.AllowMaintenance Then
            qtxtAuthCode.Editable = False
            qtxtEmpAccessID.Editable = False
            mskSSN1.Enabled = False
            qtxtEmpName.Editable = False
            qtxtLocation.Editable = False
            qtxtReason.Editable = False
            qcmbStatus.Editable = False
            qdtpStartDate.Editable = False
            qdtpExpDate.Editable = False
            mskStartTime.Enabled = False
            mskExpDate.Enabled = False
            grdAuthDetails.Editable = False
            tsbSave.Enabled = False
            tsmSaveReportPreset.Enabled = False
            tsbSaveClose.Enabled = False
            tsmSaveClose.Enabled = False
            tsbAdd.Enabled = False
            tsmAdd.Enabled = False
            tsbDelete.Enabled = False
            tsmDelete.Enabled = False
        End If
        ShowControls(_repOption)

        booFormLoaded = True


        ' _isDirty is cleared after all controls are filled, so the loaded values start as
        ' unchanged.
        _isDirty = False

        ' A row marked "Add" was added but is not yet stored. It switches the form to add mode and
        ' sets booHeaderRecords, so SaveData sends the header through AddRecords. Any other row
        ' leaves the header unsent.
        booHeaderRecords = False
        If CurrentRow IsNot Nothing Then
            If CurrentRow.Item("RecordChanged") IsNot Nothing Then
                If CurrentRow.Item("RecordChanged").ToString = "Add" Then
                    Mode = DATA_FORM_MODE.ADD_RECORD_MODE
                    booHeaderRecords = True
                End If
            End If
        End If

        ' New records always start with status "A", and the status box is locked so it cannot be
        ' changed.
        If Mode = DATA_FORM_MODE.ADD_RECORD_MODE Then
            qcmbStatus.SelectedValue = "A"
            qcmbStatus.Enabled = False
        End If
    End Sub
#End Region



End Class
