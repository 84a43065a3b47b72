' Lets the user queue authorization codes for deletion in the grid, then sends those deletions to
' the server and waits for its verdict. tsbDelete_Click either drops a row that was added but
' never saved, or marks it "D" and hides it. DeleteRecords collects the "D" rows from
' dtAuthCodeHeaders, packs each one into a fixed-width text record, and sends three kinds of
' command: option "01" announces the count, "02" carries the record batches, and "03" asks for the
' result. It then spins on _IsProcessing until ProcessDelete or HandleTimeout clears it. Both of
' those unhook the socket callback handlers, so a later save or delete starts with no stale
' subscribers.
#Region " Imports statements "
Imports System.Data.SqlClient
#End Region
Partial Public Class frmAuthMaint
    Inherits VirtualMaintForm

#Region " Variable Declarations "

#End Region

    ''' <summary>
    ''' Accepts only the digits 0–9 and backspace. For example '5' (53) passes, 'a' (97) is
    ''' swallowed, and backspace (8) is first swallowed by the range test and then released by the
    ''' second test. The method has no Handles clause, so it only acts on controls whose KeyPress
    ''' event is attached to it elsewhere.
    ''' </summary>
    Private Sub txtboxNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        ' This must come after the range check, because backspace falls outside 48–57 and would
        ' otherwise stay blocked.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

#Region "Toolbar Event Handlers and Pass Through Functions "
    ''' <summary>
    ''' The Save button and the save-report-preset menu item share this handler, so both run the
    ''' same SaveData path.
    ''' </summary>
    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSave.Click, tsmSaveReportPreset.Click
        SaveData()
    End Sub

#End Region

    Private Sub tsbAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbAdd.Click, tsmAdd.Click
        ' "0" and "2" open the detail form to view or change a code; any other mode adds one.
        Dim frmDetail As New frmAuthMaintDetail(sender, Nothing, "1", strYear, _strDist)

        ' The detail form is modal, so _isDirty is set only after it closes. It is set even if the
        ' user cancelled without adding anything.
        frmDetail.ShowDialog()
        _isDirty = True

    End Sub
    ''' <summary>
    ''' A row that is still marked "Add" has no server copy, so it is simply removed from the grid.
    ''' Any other row stays in the data but is flagged "D" and hidden, and DeleteRecords later picks
    ''' it up by that flag. Nothing happens when no row is current (RowIndex -1).
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click, tsmDelete.Click
        If Me.grdAuthorizationCodes.RowIndex <> -1 Then
            If Me.grdAuthorizationCodes("colACRecordChanged", Me.grdAuthorizationCodes.RowIndex).Value.ToString = "Add" Then
                Me.grdAuthorizationCodes.RemoveRow(Me.grdAuthorizationCodes.RowIndex)
                Exit Sub
            End If
            ' The index is saved before CurrentCell is cleared, because clearing the current cell
            ' can change what RowIndex reports.
            Dim intCurrentRow As Integer = Me.grdAuthorizationCodes.RowIndex
            Me.grdAuthorizationCodes("colACRecordChanged", Me.grdAuthorizationCodes.RowIndex).Value = "D"
            Me.grdAuthorizationCodes.CurrentCell = Nothing
            Me.grdAuthorizationCodes.Rows(intCurrentRow).Visible = False
            _isDirty = True
        End If
    End Sub
    ''' <summary>
    ''' Always returns True: immediately when nothing is flagged, and after the server round-trip
    ''' otherwise. Failure is signalled through _UpdateFailed, which ProcessDelete sets. The send
    ''' order is fixed: "01" header, one or more "02" data batches, then "03", which triggers the
    ''' reply that ProcessDelete handles.
    ''' </summary>
    Public Function DeleteRecords() As Boolean
        Dim strData As String = ""
        Dim _dRs As DataRow()
        ' This is a DataTable.Select filter expression, not SQL. It returns only rows whose
        ' RecordChanged column is exactly 'D'.
        Dim sSQL As String = "RecordChanged = 'D'"
        _dRs = dtAuthCodeHeaders.Select(sSQL)
        If _dRs Is Nothing OrElse _dRs.Length = 0 Then
            Return True
        Else

            ' No handlers are attached yet and caching is off, so replies to the "01" and "02"
            ' commands are not gathered into Records. Only the final "03" exchange is cached and
            ' inspected.
            EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SocketCallBack.ResetRecords()
            EntryPoint._MySocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
            Dim strFunction As String
            Dim _CmdInfo As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo = _
                New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "08", "04", "01", "N", strData)

            Dim intNumRecordsPerTrx As Integer
            Dim iLoop As Integer
            ' The header tells the server the total number of rows being deleted and the
            ' per-record size before any data arrives.
            _CmdInfo.NumberOfRecords = _dRs.Length.ToString
            _CmdInfo.RecordSize = RecordSize.ToString
            _IsProcessing = True
            With EntryPoint._MySocketProxy
                .CommandInfo = _CmdInfo
                .SendCommand(.TaskInfo, .CommandInfo)
            End With
            ' The number of batches is rounded up. With 25 rows and RecordsPassed = 10, Floor(2.5)
            ' = 2, the remainder 5 adds one, and the result is 3 batches.
            intNumRecordsPerTrx = Math.Floor(_dRs.Length / RecordsPassed)
            If (_dRs.Length Mod RecordsPassed) > 0 Then
                intNumRecordsPerTrx += 1
            End If
            ' Every batch except the last holds exactly RecordsPassed rows. The last batch takes
            ' whatever is left, so in the 25/10 example it sends rows 20–24.
            For iLoop = 1 To intNumRecordsPerTrx
                strData = ""
                ' The two branches build identical records and differ only in how many rows they
                ' take. A layout change has to be made in both.
                If iLoop < intNumRecordsPerTrx Then
                    For i As Integer = 0 To RecordsPassed - 1
                        ' Each record is a concatenation of fixed-width fields. Text fields are
                        ' padded on the right with spaces, and numeric-style IDs with zeros.
                        ' PadLeft and PadRight only lengthen a value and never cut it, so a value
                        ' longer than its width shifts every later field.
                        strData = strData & _strDist.PadLeft(3, "0")
                        strData = strData & getFullYear(_strYear)
                        ' The row index is the batch offset plus the position in the batch. Batch
                        ' 2 with RecordsPassed = 10 reads rows 10–19.
                        strData = strData & _dRs((i + (iLoop - 1) * RecordsPassed))("BatchID").ToString.PadLeft(8, "0")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuthCode").ToString).PadRight(20, " ")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("EmpID").ToString).PadRight(9, "0")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("SSN").ToString).PadRight(9, "0")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("EmpName").ToString).PadRight(64, " ")

                        ' Empty or zero dates are sent as "00000000". Any other date is converted
                        ' by getCCYYMMDDStringFromDate. The same rule is repeated for each date
                        ' column below.
                        If _dRs((i + (iLoop - 1) * RecordsPassed))("StartDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("StartDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("StartDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        ' Time separators are removed and the value is zero-filled to 8
                        ' characters. For example "12:30:45" becomes "123045" and then "12304500";
                        ' "12:30:45.5" becomes "1230455" and then "12304550".
                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("StartTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("EndDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("EndDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("EndDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("EndTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("ExpDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("ExpDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("ExpDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("ExpTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("Requestor").ToString).PadRight(64, " ")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("Location").ToString).PadRight(16, " ")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("ReasonCode").ToString).PadRight(16, " ")
                        ' Status is appended as-is, with no padding. Its length must already match
                        ' what the server expects, or every later field is offset.
                        strData = strData & _dRs((i + (iLoop - 1) * RecordsPassed))("Status").ToString
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("Description").ToString).PadRight(200, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddID").ToString).PadRight(8, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeID").ToString).PadRight(8, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        ' Only the delete time also has spaces stripped before the final
                        ' zero-fill.
                        strFunction = strFunction.Replace(" ", "").PadRight(8, "0")
                        strData = strData & strFunction
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelID").ToString).PadRight(8, " ")

                        ' Clearing the flag means the same rows are not found by a later "D"
                        ' select. AcceptChanges below then commits this edit.
                        _dRs((i + (iLoop - 1) * RecordsPassed))("RecordChanged") = ""
                    Next
                Else
                    ' The upper bound is the number of leftover rows minus one. With 25 rows in
                    ' batch 3 it is 25 - 1 - 20 = 4, giving rows 20–24.
                    For i As Integer = 0 To _dRs.Length - 1 - (iLoop - 1) * RecordsPassed
                        strData = strData & _strDist.PadLeft(3, "0")
                        strData = strData & getFullYear(_strYear)
                        strData = strData & _dRs((i + (iLoop - 1) * RecordsPassed))("BatchID").ToString.PadLeft(8, "0")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuthCode").ToString).PadRight(20, " ")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("EmpID").ToString).PadRight(9, "0")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("SSN").ToString).PadRight(9, "0")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("EmpName").ToString).PadRight(64, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("StartDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("StartDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("StartDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("StartTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("EndDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("EndDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("EndDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("EndTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("ExpDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("ExpDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("ExpDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("ExpTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("Requestor").ToString).PadRight(64, " ")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("Location").ToString).PadRight(16, " ")
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("ReasonCode").ToString).PadRight(16, " ")
                        strData = strData & _dRs((i + (iLoop - 1) * RecordsPassed))("Status").ToString
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("Description").ToString).PadRight(200, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuditAddID").ToString).PadRight(8, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strData = strData & strFunction

                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuditChangeID").ToString).PadRight(8, " ")

                        If _dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelDate").ToString <> "" AndAlso Not isZeroDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelDate").ToString) Then
                            strData = strData & getCCYYMMDDStringFromDate(_dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelDate").ToString)
                        Else
                            strData = strData & "00000000"
                        End If

                        strFunction = _dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelTime").ToString.Replace(":", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(".", "").PadRight(8, "0")
                        strFunction = strFunction.Replace(" ", "").PadRight(8, "0")
                        strData = strData & strFunction
                        strData = strData & (_dRs((i + (iLoop - 1) * RecordsPassed))("AuditDelID").ToString).PadRight(8, " ")

                        _dRs((i + (iLoop - 1) * RecordsPassed))("RecordChanged") = ""
                    Next
                End If
                ' Each batch is sent as its own "02" command with caching still off.
                ' NumberOfRecords carries the overall total, not the size of this batch.
                EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
                EntryPoint._SocketCallBack.ResetRecords()
                EntryPoint._MySocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
                _CmdInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "08", "04", "02", "N", strData)

                _CmdInfo.NumberOfRecords = _dRs.Length.ToString
                _CmdInfo.RecordSize = RecordSize.ToString
                _IsProcessing = True
                With EntryPoint._MySocketProxy
                    .CommandInfo = _CmdInfo
                    .SendCommand(.TaskInfo, .CommandInfo)
                End With
            Next

            ' The local flags are committed as soon as all batches are sent, before the server
            ' reports success. A failure reported later does not restore the "D" marks.
            dtAuthCodeHeaders.AcceptChanges()

            strData = ""
            ' Caching is now switched on and the buffer reset, so
            ' EntryPoint._SocketCallBack.Records holds only the reply rows that ProcessDelete
            ' splits and checks.
            EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            EntryPoint._SocketCallBack.ResetRecords()
            _IsProcessing = True
            ' The handlers are attached before "03" is sent, so the first reply cannot be missed.
            ' Both the per-command and the receive-complete events route to ProcessDelete.
            AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
            AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
            AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
            EntryPoint._MySocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
            ' The "03" command carries empty data. It only asks the server to finish the queued
            ' deletions and report back.
            _CmdInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "08", "04", "03", "N", strData)
            _IsProcessing = True
            With EntryPoint._MySocketProxy
                .CommandInfo = _CmdInfo
                .SendCommand(.TaskInfo, .CommandInfo)
                ' Spins the message loop until ProcessDelete (on DB_DONE or DB_ERROR) or
                ' HandleTimeout sets _IsProcessing to False. While it waits, the form still
                ' processes UI events.
                Do While _IsProcessing
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End With
            Return (True)
        End If

    End Function
    ''' <summary>
    ''' Handles replies to the delete exchange. Messages whose command is not "08" or whose option
    ''' is not "04" are ignored, so any other traffic on the same callback leaves the wait loop
    ''' running.
    ''' </summary>
    Private Sub ProcessDelete(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)

        Dim strRecords() As String
        Dim iLenRec As Integer
        Dim iNumRecs As Integer
        Dim iStatus As Integer

        If MH.strCmd = "08" AndAlso MH.strOption = "04" Then
            strRecords = EntryPoint._SocketCallBack.Records
            iLenRec = MH.strRec_Size
            iNumRecs = MH.strNum_Recs
            iStatus = MH.strStatus


            ' DB_SUCCESS and DB_READY are intermediate states. They keep _IsProcessing True, so
            ' DeleteRecords keeps waiting for DB_DONE or DB_ERROR. Any other status is ignored.
            Select Case iStatus
                Case eStatusIndicator.DB_SUCCESS
                    'things worked
                    _IsProcessing = True
                Case eStatusIndicator.DB_READY
                    _IsProcessing = True
                ' The cached reply is cut into 536-character records. Characters 535–536 of each
                ' record are its result code.
                Case eStatusIndicator.DB_DONE
                    Dim szRecs() As String
                    szRecs = SplitRecords(strRecords, 536)
                    Dim strRec As String
                    Dim strRecChanged As String
                    For Each strRec In szRecs
                        ' Result codes "04" and "05" mark the delete as failed, and the message
                        ' quotes the 20 characters starting at position 16. Only the first failing
                        ' record is reported, because Exit For stops the scan.
                        strRecChanged = Mid(strRec, 535, 2)
                        Select Case strRecChanged
                            Case "04"
                                _UpdateFailed = True
                                DisplayStatus("Error deleting Code " & Mid(strRec, 16, 20))
                                Exit For
                            Case "05"
                                _UpdateFailed = True
                                DisplayStatus("Code " & Trim(Mid(strRec, 16, 20)) & " has detail records. Delete not allowed.")
                                Exit For
                        End Select

                    Next
                    remDatabaseEventHandles()
                    ' _isSaved is set on DB_DONE whether or not a record failed. Callers must
                    ' check _UpdateFailed to tell the two cases apart.
                    _isSaved = True
                    _IsProcessing = False
                ' A database-level error unhooks the handlers and releases the wait loop in the
                ' same way as DB_DONE, but it leaves _isSaved unchanged.
                Case eStatusIndicator.DB_ERROR
                    _UpdateFailed = True
                    remDatabaseEventHandles()
                    _IsProcessing = False
                    DisplayStatus("Error deleting records")
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Runs when the server does not answer in time. It detaches the delete and save handlers and
    ''' itself, then clears _IsProcessing so the DoEvents loop in DeleteRecords exits. Each removal
    ''' has its own Try, so an exception in one removal does not skip the rest.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch iExc As Exception

        End Try

        ' This must come last. Once the flag is cleared, DeleteRecords resumes and returns True
        ' even though no DB_DONE arrived.
        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' Detaches every handler that the delete, save and add flows attach to the shared
    ''' EntryPoint._SocketCallBack, plus the timeout handler. Later commands then do not trigger
    ''' this form's reply processing a second time. Each removal is wrapped on its own, so one
    ''' exception does not stop the remaining removals.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        Catch iExc As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        Catch iExc As Exception

        End Try

        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch iExc As Exception

        End Try


    End Sub
End Class
