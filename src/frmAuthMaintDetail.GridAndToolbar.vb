' Builds and drives the authorization detail grid of the maintenance form. It fills the status
' drop-down and the detail table schema, lays out the grid columns and the account editor, and
' checks account and percent cells as they are edited. Each row's state is tracked in the hidden
' RowChanged column as "Add", "Yes" or "D". The toolbar buttons save, add rows or mark rows for
' deletion, and DeleteRecords packs the rows marked "D" into fixed-width records and sends them to
' the server through EntryPoint's socket proxy in three command steps. The account and percent
' cell checks share the remaining-percent counter dblPercentRemaining.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetDatabases
Partial Public Class frmAuthMaintDetail
    Inherits VirtualMaintForm

#Region "Data Members"

#End Region

#Region "Column Constants"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds two in-memory tables: the status choices bound to qcmbStatus, and the column schema
    ''' of dtAuthCodeDetails. It always returns an empty string.
    ''' </summary>
    Private Function LoadHardCodedDropdowns() As String

        With dtJobStatus
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")

            ' The blank first row lets the combo show no status, and setting SelectedValue to ""
            ' below selects it.
            Dim myRow As DataRow = .NewRow
            myRow("Value") = ""
            myRow("Description") = ""
            .Rows.Add(myRow)

            myRow = .NewRow
            myRow("Value") = "N"
            myRow("Description") = "Newly generated record. Available for use."
            .Rows.Add(myRow)

            myRow = .NewRow
            myRow("Value") = "A"
            myRow("Description") = "Newly generated record.  Needs to be sent to SCS"
            .Rows.Add(myRow)

            myRow = .NewRow
            myRow("Value") = "C"
            myRow("Description") = "Changed"
            .Rows.Add(myRow)

            myRow = .NewRow
            myRow("Value") = "S"
            myRow("Description") = "Sent to SCS"
            .Rows.Add(myRow)

            myRow = .NewRow
            myRow("Value") = "D"
            myRow("Description") = "To be deleted. Not yet sent to SCS"
            .Rows.Add(myRow)

            myRow = .NewRow
            myRow("Value") = "X"
            myRow("Description") = "No longer in use; waiting to be deleted. 'Retired'"
            .Rows.Add(myRow)


            ' Binding Value as ValueMember means SelectedValue reads and writes the one-letter
            ' code, while the description is what the user sees.
            qcmbStatus.DataSource = dtJobStatus
            qcmbStatus.ValueMember = "Value"
            qcmbStatus.DisplayMember = "Description"
            qcmbStatus.SelectedValue = ""
        End With

        With dtAuthCodeDetails
            ' Clearing is wrapped so that any error while emptying the table is ignored and the
            ' columns are still rebuilt.
            Try
                .Rows.Clear()
                .Columns.Clear()
            Catch ex As Exception
            End Try

            ' Only AccountPct and the two audit dates get typed columns; the rest take the
            ' DataTable default type, String.
            .Columns.Add("AuthSeq")
            .Columns.Add("Account")
            .Columns.Add("AccountPct", Type.GetType("System.Double"))
            .Columns.Add("AccountDesc")
            .Columns.Add("AuditAddDate", Type.GetType("System.DateTime"))
            .Columns.Add("AuditAddTime")
            .Columns.Add("AuditAddID")
            .Columns.Add("AuditChangeDate", Type.GetType("System.DateTime"))
            .Columns.Add("AuditChangeTime")
            .Columns.Add("AuditChangeID")
        End With

        Return ""
    End Function

    ''' <summary>
    ''' Adds the grid columns in a fixed order. CellValidating and EditingControlShowing find the
    ''' account and percent columns by index 2 and 3, and other code finds columns by the names set
    ''' here, so the order and the names must stay in step.
    ''' </summary>
    Private Sub SetupGridColumnns()

        With grdAuthDetails

            .GridFont = New System.Drawing.Font("Courier New", 9.0!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9.0!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))

            .Editable = True
            .ReadOnly = False
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing


            ' Hidden column for the sequence number that tsbAdd_Click assigns and DeleteRecords
            ' sends as an 8-digit field.
            .Columns.Add(_SequenceCol)
            .Columns(0).Name = "Sequence"
            .Columns("Sequence").Visible = False

            .Columns.Add(_LookupCol)
            .Columns(1).Name = "AcctLookup"
            .Columns(1).HeaderText = ""
            .Columns("AcctLookup").Width = 20
            .Columns("AcctLookup").ReadOnly = False
            .Columns("AcctLookup").Visible = True
            .Columns("AcctLookup").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Runs before the account column is added so the grid's account class is set up for
            ' the current district first. When CurrentDistRecord.No is Nothing, nothing is set up
            ' and the header stays "Account".
            SetupGridAcct()
            .Columns.Add(_AcctCol)
            .Columns(2).Name = "Account"
            If CurrentDistRecord.No Is Nothing Then
                .Columns(2).HeaderText = "Account"
            Else
                .Columns(2).HeaderText = CurrentDistRecord.AcctTitle
            End If
            .Columns("Account").Width = 300
            .Columns("Account").Visible = True
            .Columns("Account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Account").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add(_PctCol)
            .Columns(3).Name = "AcctPct"
            .Columns(3).HeaderText = "Acct Pct"
            .Columns("AcctPct").Width = 100
            .Columns("AcctPct").ReadOnly = False
            .Columns("AcctPct").Visible = True
            .Columns("AcctPct").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


            ' These settings shape the percent editor: three decimals, at most 100, and no sign,
            ' commas or dollar sign. They match the "##0.000" format and the 0 to 100 range that
            ' CellValidating checks.
            grdAuthDetails.GlobalMoneyTextBox.DisplayZeroWhenEmpty = False
            grdAuthDetails.GlobalMoneyTextBox.DisplayDollarSign = False
            grdAuthDetails.GlobalMoneyTextBox.DisplayCommas = False
            grdAuthDetails.GlobalMoneyTextBox.MoneyPrecision = 3
            grdAuthDetails.GlobalMoneyTextBox.MaxAmount = 100
            grdAuthDetails.GlobalMoneyTextBox.AllowNegativeNumbers = False

            ' 40 matches the 40-character description field in the record DeleteRecords builds.
            _AcctDescCol.MaxInputLength = 40
            .Columns.Add(_AcctDescCol)
            .Columns(4).Name = "AcctDesc"
            .Columns(4).HeaderText = "Account Description"
            .Columns("AcctDesc").Width = 300
            .Columns("AcctDesc").ReadOnly = False
            .Columns("AcctDesc").Visible = True
            .Columns("AcctDesc").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add(_AddAuditDateCol)
            .Columns(5).Name = "AddAuditDate"
            .Columns(5).HeaderText = "Add Audit Date"
            .Columns("AddAuditDate").Width = 80
            .Columns("AddAuditDate").ReadOnly = True
            .Columns("AddAuditDate").Visible = True

            ' The mask gives text such as "12:34:56.78", which DeleteRecords strips to "12345678".
            _AddAuditTimeCol.Mask = "##:##:##.##"
            .Columns.Add(_AddAuditTimeCol)
            .Columns(6).Name = "AddAuditTime"
            .Columns(6).HeaderText = "Add Audit Time"
            .Columns("AddAuditTime").Width = 80
            .Columns("AddAuditTime").ReadOnly = True
            .Columns("AddAuditTime").Visible = True

            .Columns.Add(_AddAuditIDCol)
            .Columns(7).Name = "AddAuditID"
            .Columns(7).HeaderText = "Add Audit ID"
            .Columns("AddAuditID").Width = 80
            .Columns("AddAuditID").ReadOnly = True
            .Columns("AddAuditID").Visible = True

            .Columns.Add(_ChangeAuditDateCol)
            .Columns(8).Name = "ChangeAuditDate"
            .Columns(8).HeaderText = "Change Audit Date"
            .Columns("ChangeAuditDate").Width = 80
            .Columns("ChangeAuditDate").ReadOnly = True
            .Columns("ChangeAuditDate").Visible = True

            _ChangeAuditTimeCol.Mask = "##:##:##.##"
            .Columns.Add(_ChangeAuditTimeCol)
            .Columns(9).Name = "ChangeAuditTime"
            .Columns(9).HeaderText = "Change Audit Time"
            .Columns("ChangeAuditTime").Width = 80
            .Columns("ChangeAuditTime").ReadOnly = True
            .Columns("ChangeAuditTime").Visible = True


            .Columns.Add(_ChangeAuditIDCol)
            .Columns(CChangeAuditID).Name = "ChangeAuditID"
            .Columns(CChangeAuditID).HeaderText = "Change Audit ID"
            .Columns("ChangeAuditID").Width = 80
            .Columns("ChangeAuditID").ReadOnly = True
            .Columns("ChangeAuditID").Visible = True


            ' Hidden state column: "Add" marks new rows, "Yes" marks edited rows and "D" marks
            ' rows to delete. DeleteRecords resets "D" to "" once a row is packed.
            .Columns.Add(_RowChangedCol)
            .Columns(CRowChanged).Name = "RowChanged"
            .Columns("RowChanged").Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Copies the current district's account layout into the grid's account class and into
    ''' internalAcctControl: field count, lengths, delimiters and numeric or alpha type. It also
    ''' rebuilds _strDefaultAcct, and does nothing when CurrentDistRecord.No is Nothing.
    ''' </summary>
    Private Sub SetupGridAcct()
        If Not CurrentDistRecord.No Is Nothing Then
            grdAuthDetails.GlobalAccountClass.ClearAcctInfo()
            grdAuthDetails.GlobalAccountClass.AllowQuestionMark = True
            grdAuthDetails.GlobalAccountClass.AllowLookUp = False
            grdAuthDetails.GlobalAccountClass.AllowDropList = False
            grdAuthDetails.GlobalAccountClass.FldCount = CurrentDistRecord.AcNoFields
            _strDefaultAcct = ""
            ' The default account is a run of spaces as long as the field lengths for indexes 0
            ' through AcNoFields - 1 added together.
            For i As Integer = 0 To CurrentDistRecord.AcNoFields - 1
                grdAuthDetails.GlobalAccountClass.FldLen(i) = CurrentDistRecord.AcFieldLen(i)
                ' For example, field lengths 4 and 6 give a default account of ten spaces, which
                ' DeleteRecords compares against the entered account.
                For t As Integer = 1 To CurrentDistRecord.AcFieldLen(i)
                    _strDefaultAcct += " "
                Next
                grdAuthDetails.GlobalAccountClass.FldDelimiter(i) = CChar(CurrentDistRecord.AcFieldDelim(i))
                grdAuthDetails.GlobalAccountClass.FldDefaultFillChar(i) = " "c
                ' Type "A", in either case, marks an alphanumeric field; any other type makes the
                ' field numeric.
                If UCase(CurrentDistRecord.AcFieldType(i)) = "A" Then
                    grdAuthDetails.GlobalAccountClass.FldNumeric(i) = False
                Else
                    grdAuthDetails.GlobalAccountClass.FldNumeric(i) = True
                End If
            Next

            Dim uAcct As String = ""
            ' Presets every field to spaces across the full AcctClassLen width.
            uAcct = uAcct.PadRight(CurrentDistRecord.AcctClassLen, " "c)
            grdAuthDetails.GlobalAccountClass.FldPresetAllFields = uAcct

            grdAuthDetails.GlobalAccountClass.Setup()
            grdAuthDetails.GlobalGLDSYSDistrict = CurrentDistRecord

            SetUpAccountDataEntry(internalAcctControl, CurrentDistRecord)
        End If
    End Sub

    Private Sub SubstituteToControls(ByVal dsub As D_SUBSTITUTE)
    End Sub

    Private Sub qgrdWeek_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    ''' <summary>
    ''' Checks a cell before the grid accepts it; setting e.Cancel keeps the user in the cell.
    ''' Account and percent cells also move the shared dblPercentRemaining counter.
    ''' </summary>
    Private Sub grdAuthDetails_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles grdAuthDetails.CellValidating
        grdAuthDetails.EndEdit()
        Select Case e.ColumnIndex
            Case 2 'account
                ' The hidden internalAcctControl, which SetupGridAcct gives the same layout, takes
                ' the entered text so its ClipText can be validated. An empty ClipText skips every
                ' check.
                internalAcctControl.Text = e.FormattedValue.ToString
                If Not internalAcctControl.ClipText Is Nothing AndAlso internalAcctControl.ClipText <> "" Then
                    If Not ValidateAccountNumbers(internalAcctControl.ClipText) Then
                        DisplayStatus("Invalid account class")
                        e.Cancel = True
                    Else
                        AddAccountToGridAccountList(internalAcctControl.Text, CurrentDistRecord)
                        ' An empty percent cell is filled with everything still unallocated. For
                        ' example, with 40 remaining it gets "40.000" and the counter drops to 0.
                        If grdAuthDetails(3, e.RowIndex).Value Is Nothing OrElse grdAuthDetails(3, e.RowIndex).Value.ToString().Trim() = "" Then
                            If dblPercentRemaining > 0 Then
                                grdAuthDetails(3, e.RowIndex).Value = FormatNumericString(dblPercentRemaining, "##0.000")
                                dblPercentRemaining -= dblPercentRemaining
                            Else
                                MsgBox("The total of the percents entered already equals or exceeds 100%")
                            End If
                        End If
                    End If
                End If
            Case 3 ' percent
                ' Text that CDbl cannot convert throws and is swallowed by the Catch, so the cell
                ' is accepted without changing the counter.
                Try
                    ' A valid percent is taken off the remaining total: with 100 remaining,
                    ' entering 60 leaves 40.
                    If e.FormattedValue IsNot Nothing AndAlso e.FormattedValue.ToString().Trim() <> "" Then
                        If CDbl(e.FormattedValue) <= 0 Then
                            DisplayStatus("Percent must be greater than zero")
                            e.Cancel = True
                        ElseIf CDbl(e.FormattedValue) > 100 Then
                            DisplayStatus("Percent may not be greater than 100")
                            e.Cancel = True
                        Else
                            dblPercentRemaining -= CDbl(e.FormattedValue)
                        End If
                    Else
                        ' Clearing the cell returns its stored value to the remaining total.
                        If grdAuthDetails(3, e.RowIndex).Value IsNot Nothing AndAlso Trim(grdAuthDetails(3, e.RowIndex).Value.ToString) <> "" Then
                            dblPercentRemaining += CDbl(grdAuthDetails(3, e.RowIndex).Value.ToString())
                        End If
                    End If
                Catch exc As Exception
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' When an account cell starts editing, hands its editor to InitialLoadOfAccountClass. Other
    ''' columns, and editors whose type is not exactly TELTANORAccountClassEditingControl, are left
    ''' alone, and any error here is swallowed.
    ''' </summary>
    Private Sub grdMain_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grdAuthDetails.EditingControlShowing
        Try
            Dim iCol As Integer = grdAuthDetails.CurrentCell.ColumnIndex
            Select Case iCol
                Case 2 'account
                    Dim objEdit As Control = e.Control
                    'we need access to the TELTANORAccountClass methods, so 
                    'this needs to be TELTANORAccountClass, not just any editing control
                    If objEdit.GetType() Is GetType(TELTANORAccountClassEditingControl) Then
                        ' The exact-type check is followed by a cast; if the cast yields Nothing,
                        ' the handler returns without loading anything.
                        Dim edtAcctClass As TELTANORAccountClass = TryCast(objEdit, TELTANORAccountClass)

                        If edtAcctClass Is Nothing Then Return

                        InitialLoadOfAccountClass(edtAcctClass)
                    End If
            End Select
        Catch exc As Exception

        End Try
    End Sub

#Region "Buttons on Toolbar"
    ''' <summary>
    ''' The menu item and the toolbar button both save through SaveData.
    ''' </summary>
    Private Sub tsbSave_Click(sender As System.Object, e As System.EventArgs) Handles tsmSaveReportPreset.Click, tsbSave.Click
        SaveData()
    End Sub

    'This is sub that allows the add button on toolbar to add a new row to the grid
    Private Sub tsbAdd_Click(sender As System.Object, e As System.EventArgs) Handles tsmAdd.Click, tsbAdd.Click
        ' A new row is flagged "Add" and numbered one past intLastSeq; with intLastSeq at 5, the
        ' row gets "6".
        grdAuthDetails.Rows.Add()
        grdAuthDetails("RowChanged", grdAuthDetails.RowCount - 1).Value = "Add"
        intLastSeq += 1
        grdAuthDetails("Sequence", grdAuthDetails.RowCount - 1).Value = intLastSeq.ToString
        _isDirty = True
    End Sub

    ''' <summary>
    ''' A row still flagged "Add" was never stored, so it is simply removed. Any other row is
    ''' flagged "D" and hidden so that DeleteRecords can send it later.
    ''' </summary>
    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsmDelete.Click, tsbDelete.Click
        If grdAuthDetails("RowChanged", grdAuthDetails.RowIndex).Value.ToString = "Add" Then
            grdAuthDetails.RemoveRow(grdAuthDetails.RowIndex)
        Else
            Dim iRowIndex As Integer = grdAuthDetails.RowIndex
            grdAuthDetails("RowChanged", grdAuthDetails.RowIndex).Value = "D"
            ' The current cell is cleared first so that the row being hidden does not hold it.
            grdAuthDetails.CurrentCell = Nothing
            grdAuthDetails.Rows(iRowIndex).Visible = False
            _isDirty = True
        End If
    End Sub


    ''' <summary>
    ''' Marks an edited row "Yes" and the form dirty. Nothing is marked while booBuildingScreen is
    ''' set, so loading the grid does not count as a change.
    ''' </summary>
    Private Sub qgrdWeek_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdAuthDetails.CellValueChanged
        If Not booBuildingScreen Then
            If e.RowIndex <> -1 Then 'If a column header is clicked then the index will be -1 and
                'then access to the grid values by row index would generate an exception
                If grdAuthDetails.Columns(e.ColumnIndex).Name <> "RowChanged" Then
                    If grdAuthDetails("RowChanged", e.RowIndex).Value.ToString <> "Add" _
                    And grdAuthDetails("RowChanged", e.RowIndex).Value.ToString <> "D" Then
                        grdAuthDetails("RowChanged", e.RowIndex).Value = "Yes"
                        _isDirty = True
                    End If
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sends the rows flagged "D" to the server in three steps: a "01" command carrying intDelete
    ''' as the record count, one "02" command per batch of up to 30 records, then a "03" command
    ''' whose reply goes to ProcessDelete or HandleTimeout. It returns True after the wait ends.
    ''' </summary>
    Public Function DeleteRecords() As Boolean

        Dim cmd As ServerCommandInfo
        Dim info As String = ""

        ' The first two steps run with caching off; only the final step switches to CACHE_RECORDS.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")    'Has to go first!
        cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "08", "14", "01", "N", info)
        cmd.NumberOfRecords = intDelete.ToString
        cmd.RecordSize = "180"
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmd   'Has to go second!
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        Dim Done As Boolean = False
        Dim intCount As Integer = 0
        Dim intRealDelete As Integer = 0
        Dim strTimestamp As String = ""

        ' Each pass packs up to 30 flagged rows. A packed row's flag is reset to "", so the next
        ' pass, which rescans from row 0, skips it. The loop ends once intRealDelete reaches
        ' intDelete.
        Do While Done = False
            info = ""
            For ii As Integer = 0 To grdAuthDetails.RowCount - 1
                If Not grdAuthDetails("RowChanged", ii).Value Is Nothing Then
                    If grdAuthDetails("RowChanged", ii).Value.ToString = "D" Then
                        grdAuthDetails("RowChanged", ii).Value = ""
                        ' Record layout: district (3, zero-padded), full year, auth code (20),
                        ' sequence (8, zero-padded) and account (50). Then come percent (7) and
                        ' description (40), followed by the add and change date (8), time (8) and
                        ' ID (8). The fixed fields total 176 characters plus the year text,
                        ' against a RecordSize of 180.
                        info += strDist.PadLeft(3, "0"c)
                        info += getFullYear(strYear)
                        info += Me.qtxtAuthCode.Text.PadRight(20, " "c)
                        info += grdAuthDetails("Sequence", ii).Value.ToString.PadLeft(8, "0"c)
                        internalAcctControl.Text = grdAuthDetails("Account", ii).Value.ToString
                        ' An account that is only the default spaces goes out as 50 blanks.
                        If internalAcctControl.ClipText = _strDefaultAcct Then
                            info += Space(50)
                        Else
                            info += CoreRoutines.GetFixedLengthString(internalAcctControl.ClipText, 50, " "c, True)
                        End If
                        ' The percent is sent as thousandths with no decimal point: 33.333 becomes
                        ' 33333 before being fitted to 7 characters with zeros.
                        Dim s As String = Math.Floor(CDbl(grdAuthDetails("AcctPct", ii).Value) * 1000).ToString()
                        info += CoreRoutines.GetFixedLengthString(s.Replace(".", ""), 7, "0"c, False)
                        info += grdAuthDetails("AcctDesc", ii).Value.ToString.PadRight(40, " "c)

                        'AuditAddDate to AuditAddID
                        If grdAuthDetails("AddAuditDate", ii).Value IsNot Nothing AndAlso grdAuthDetails("AddAuditDate", ii).Value.ToString <> "" AndAlso Not isZeroDate(CDate(grdAuthDetails("AddAuditDate", ii).Value.ToString)) Then
                            info += getCCYYMMDDStringFromDate(CDate(grdAuthDetails("AddAuditDate", ii).Value.ToString))
                        Else
                            info += "00000000"
                        End If
                        '"hh:mm:ss.hh"
                        strTimestamp = grdAuthDetails("AddAuditTime", ii).Value.ToString().Replace(":", "").PadRight(8, "0"c)
                        strTimestamp = strTimestamp.Replace(".", "").PadRight(8, "0"c)
                        info += strTimestamp
                        info += grdAuthDetails("AddAuditID", ii).Value.ToString.PadRight(8)

                        'ChangeAuditDate to ChangeAuditID
                        If grdAuthDetails("ChangeAuditDate", ii).Value IsNot Nothing AndAlso grdAuthDetails("ChangeAuditDate", ii).Value.ToString <> "" AndAlso Not isZeroDate(CDate(grdAuthDetails("ChangeAuditDate", ii).Value.ToString)) Then
                            info += getCCYYMMDDStringFromDate(CDate(grdAuthDetails("ChangeAuditDate", ii).Value.ToString))
                        Else
                            info += "00000000"
                        End If
                        '"hh:mm:ss.hh"
                        strTimestamp = grdAuthDetails("ChangeAuditTime", ii).Value.ToString().Replace(":", "").PadRight(8, "0"c)
                        strTimestamp = strTimestamp.Replace(".", "").PadRight(8, "0"c)
                        info += strTimestamp
                        info += grdAuthDetails("ChangeAuditID", ii).Value.ToString.PadRight(8)

                        intCount += 1
                        intRealDelete += 1
                    End If
                End If
                ' Stopping at 30 caps each "02" command at 30 records; the count then restarts for
                ' the next batch.
                If intCount = 30 Then
                    intCount = 0
                    Exit For
                End If
            Next

            EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SocketCallBack.ResetRecords()
            EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")    'Has to go first!
            cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "08", "14", "02", "N", info)
            cmd.NumberOfRecords = intDelete.ToString
            cmd.RecordSize = "180"
            _IsProcessing = True
            With EntryPoint._MySocketProxy
                .CommandInfo = cmd   'Has to go second!
                .SendCommand(.TaskInfo, .CommandInfo)
            End With
            If intRealDelete = intDelete OrElse intRealDelete > intDelete Then
                Done = True
            End If
        Loop
        info = ""
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        ' Handlers are attached only for the final command, whose replies are cached.
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf Me.HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")    'Has to go first!
        cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "08", "14", "03", "N", info)
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmd   'Has to go second!
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Keeps the form pumping messages while waiting for _IsProcessing to turn False.
        While _IsProcessing
            Application.DoEvents()
        End While
        Return True
    End Function


#End Region


End Class
