' Sends the grid's added and changed authorization-code account rows to the server and handles its
' replies, using command 08 with option 12 for adds, 13 for updates and 14 for deletes. Rows are
' packed into fixed-width 180-character records and sent in three steps: a header, batches of up
' to 30 records, and a final request. The final request's reply is caught by a handler attached
' just before it is sent. The sending method then pumps DoEvents until that handler or
' HandleTimeout clears the shared _IsProcessing flag. A lookup launcher, a background poller and a
' UI-thread updater fill the current row's account and percent.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class frmAuthMaintDetail
    Inherits VirtualMaintForm

    'acct stuff

#Region "Delete Code"

    ''' <summary>
    ''' Reply handler for command 08 option 14; replies for other commands are ignored, so the same
    ''' socket events can feed several handlers. SINGLE_RECORD and MULTI_RECORDS only keep
    ''' _IsProcessing raised. LAST_RECORD scans the cached replies, detaches handlers and ends the
    ''' wait. ERROR_RECORD ends the wait and shows a status message.
    ''' </summary>
    Private Sub ProcessDelete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "08" AndAlso MH.strOption = "14" Then
            Dim strArray() As String
            Dim intRec_Size As Integer
            Dim intNum_Recs As Integer
            Dim intStatus As Integer
            strArray = _SocketCallBack.Records
            intRec_Size = MH.strRec_Size
            intNum_Recs = MH.strNum_Recs
            intStatus = MH.strStatus

            Select Case intStatus
                Case TELTANORDataStructures.NETProductionTransactionStringIndex.SINGLE_RECORD
                    _IsProcessing = True
                Case TELTANORDataStructures.NETProductionTransactionStringIndex.MULTI_RECORDS
                    _IsProcessing = True
                Case TELTANORDataStructures.NETProductionTransactionStringIndex.LAST_RECORD

                    Dim strTempRecords() As String

                    'check to see if any of the rows failed 
                    strTempRecords = modGlobal.SplitRecords(strArray, 182)

                    ' SplitRecords is given 182 as the record length, and the return code is read
                    ' from positions 181 and 182, Mid being 1-based.
                    For i As Integer = 0 To strTempRecords.Length - 1

                        Dim strRecord As String = strTempRecords(i)
                        Dim strReturnCode As String = Mid$(strRecord, 181, 2)

                        'if any one of them contains "04" in the return code...then exit everything
                        If strReturnCode = "04" Then
                            _UpdateFailed = True
                            ' Only the first failing record is reported, because Exit For stops
                            ' the scan there; the 50 characters from position 35 are shown as the
                            ' account.
                            DisplayStatus("Error deleting Account " & Mid$(strRecord, 35, 50))
                            Exit For
                        End If

                    Next

                    ' This runs whether or not a failing record was found, so _isSaved becomes
                    ' True even when _UpdateFailed was just set; callers must check _UpdateFailed
                    ' to tell the two apart.
                    remDatabaseEventHandles()
                    _isSaved = True
                    _IsProcessing = False

                    Exit Sub
                Case TELTANORDataStructures.NETProductionTransactionStringIndex.ERROR_RECORD
                    ' _isSaved is not touched on this path, so it keeps whatever value it had
                    ' before the delete.
                    remDatabaseEventHandles()
                    _IsProcessing = False
                    DisplayStatus("Error deleting records")
            End Select
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Attached to the server timeout event by SaveRecords and AddRecords. It detaches every reply
    ''' handler the form may have attached, including the authorization-detail handler, then drops
    ''' both busy flags so any DoEvents wait loop stops. The first five removals are each wrapped,
    ''' so a failure in one does not skip the others.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        'remove the condition that I added

        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        ' Repeats the removals above and also covers ProcessAddRecords.
        remDatabaseEventHandles()
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationDetail
        RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationDetail

        ' Ends the wait loop in whichever of SaveRecords, AddRecords or GetAuthCodeDetails is waiting.
        _IsProcessing = False
        _IsSearching = False

    End Sub

    ''' <summary>
    ''' Detaches the delete, save and add reply handlers from both socket events, plus the timeout
    ''' handler. It is called on every completion and error path, so later replies for other
    ''' requests do not reach an operation that has already finished. Each removal has its own Try,
    ''' so one failure does not leave later handlers attached.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        'remove the condition that I added

        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sends every grid row whose RowChanged is "Yes" as command 08 option 13, in three steps. Step
    ''' 01 announces the total intChange and the record size, step 02 is repeated once per batch of
    ''' up to 30 records, and step 03 requests the result. It then waits by pumping DoEvents until
    ''' ProcessSaveRecords or HandleTimeout clears _IsProcessing. It returns True in every case, so
    ''' success must be read from _isSaved.
    ''' </summary>
    Public Function SaveRecords() As Boolean

        Dim MyCommandInfo As TELTANORDataStructures.ServerCommandInfo
        Dim strTime As String

        Dim j As Integer
        Dim strRecord As String = ""

        'clear receive array in scs database
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        ' Caching is off and the buffer is cleared for steps 01 and 02; it is switched to
        ' CACHE_RECORDS only before step 03, whose reply is the one the handler reads.
        _SocketCallBack.ResetRecords()

        'go pack up the information to send to the server -- will do this in a loop until all of the records are written to the server (max is 30)
        'set taskinfo
        _MySocketProxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        MyCommandInfo = New TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "13", "01", "N", strRecord)
        MyCommandInfo.NumberOfRecords = intChange.ToString
        MyCommandInfo.RecordSize = "180"

        _IsProcessing = True

        'send command to the server
        With _MySocketProxy
            .CommandInfo = MyCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Dim bDone As Boolean = False
        Dim counter As Integer = 0
        Dim counter2 As Integer = 0

        ' Each pass restarts at row 0, but rows already sent have their marker cleared and are
        ' skipped. counter counts the current batch and counter2 the total. With intChange = 65,
        ' the passes send 30, 30 and 5 records, counter2 reaches 30, 60 and 65, and the third pass
        ' ends the loop. intChange must not exceed the number of rows marked Yes, or the loop
        ' never ends; with intChange = 0 one empty batch is sent.
        Do While bDone = False

            strRecord = ""

            For j = 0 To grdAuthDetails.RowCount - 1

                If Not grdAuthDetails.Item("RowChanged", j).Value Is Nothing Then
                    If grdAuthDetails.Item("RowChanged", j).Value.ToString = "Yes" Then

                        ' Clearing the marker before the record is built is what stops a later
                        ' pass from sending this row again.
                        grdAuthDetails.Item("RowChanged", j).Value = ""
                        ' Layout: district 3, year as returned by getFullYear, auth code 20,
                        ' sequence 8, account 50, percent 7, description 40, then date, time and
                        ' ID of 8 each for the add audit and again for the change audit. The fixed
                        ' fields total 176, so a four-character year gives the declared 180.
                        ' PadLeft and PadRight never truncate, so an over-long value shifts every
                        ' later field.
                        strRecord &= strDist.PadLeft(3, "0")
                        strRecord &= getFullYear(strYear)
                        strRecord &= qtxtAuthCode.Text.PadRight(20, " ")
                        strRecord &= grdAuthDetails.Item("Sequence", j).Value.ToString.PadLeft(8, "0")

                        internalAcctControl.Text = grdAuthDetails.Item("Account", j).Value.ToString()

                        ' An account equal to _strDefaultAcct is sent as 50 blanks instead of its
                        ' digits.
                        If internalAcctControl.ClipText = _strDefaultAcct Then
                            strRecord &= Space(50)
                        Else
                            strRecord &= CoreRoutines.GetFixedLengthString(internalAcctControl.ClipText, 50, " "c, True)
                        End If

                        ' The percent is sent as truncated thousandths: 33.3339 becomes
                        ' Floor(33333.9) = 33333, which is then fitted to seven characters with
                        ' zero fill.
                        Dim tmpPct As String = Math.Floor(CDbl(grdAuthDetails.Item("AcctPct", j).Value) * 1000).ToString
                        strRecord &= CoreRoutines.GetFixedLengthString(tmpPct.Replace(".", ""), 7, "0"c, False)
                        strRecord &= grdAuthDetails.Item("AcctDesc", j).Value.ToString.PadRight(40, " ")

                        If Not grdAuthDetails.Item("AddAuditDate", j).Value Is Nothing Then
                            ' A missing, empty or zero date is sent as eight zeros; any other date
                            ' is sent as CCYYMMDD.
                            If grdAuthDetails.Item("AddAuditDate", j).Value.ToString <> "" AndAlso Not isZeroDate(CDate(grdAuthDetails.Item("AddAuditDate", j).Value.ToString())) Then
                                strRecord &= getCCYYMMDDStringFromDate(CDate(grdAuthDetails.Item("AddAuditDate", j).Value.ToString()))
                            Else
                                strRecord &= "00000000"
                            End If
                        Else
                            strRecord &= "00000000"
                        End If

                        ' Colons and then dots are removed, and the result is right-filled with
                        ' zeros to eight: "13:45:10.25" becomes "13451025", and "13:45" becomes
                        ' "13450000".
                        strTime = grdAuthDetails.Item("AddAuditTime", j).Value.ToString.Replace(":", "").PadRight(8, "0")
                        strTime = strTime.Replace(".", "").PadRight(8, "0")
                        strRecord &= strTime

                        strRecord &= grdAuthDetails.Item("AddAuditID", j).Value.ToString.PadRight(8, " ")

                        If Not grdAuthDetails.Item("ChangeAuditDate", j).Value Is Nothing Then
                            If grdAuthDetails.Item("ChangeAuditDate", j).Value.ToString <> "" AndAlso Not isZeroDate(CDate(grdAuthDetails.Item("ChangeAuditDate", j).Value.ToString())) Then
                                strRecord &= getCCYYMMDDStringFromDate(CDate(grdAuthDetails.Item("ChangeAuditDate", j).Value.ToString()))
                            Else
                                strRecord &= "00000000"
                            End If
                        Else
                            strRecord &= "00000000"
                        End If

                        strTime = grdAuthDetails.Item("ChangeAuditTime", j).Value.ToString.Replace(":", "").PadRight(8, "0")
                        strTime = strTime.Replace(".", "").PadRight(8, "0")
                        strRecord &= strTime

                        strRecord &= grdAuthDetails.Item("ChangeAuditID", j).Value.ToString.PadRight(8, " ")

                        counter += 1
                        counter2 += 1

                    End If
                End If

                'process 30 at a time
                If counter = 30 Then
                    ' The check runs after each row, so a batch closes on its 30th marked row; the
                    ' reset starts the next pass's count from zero.
                    counter = 0
                    Exit For
                End If

            Next

            'clear receive array in scs database
            _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SocketCallBack.ResetRecords()

            'go pack up the information to send to the server -- will do this in a loop until all of the records are written to the server (max is 30)
            'set taskinfo
            _MySocketProxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
            ' Every batch header carries the overall count intChange, not the size of this batch.
            MyCommandInfo = New TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "13", "02", "N", strRecord)
            MyCommandInfo.NumberOfRecords = intChange.ToString
            MyCommandInfo.RecordSize = "180"

            _IsProcessing = True

            'send command to the server
            With _MySocketProxy
                .CommandInfo = MyCommandInfo
                .SendCommand(.TaskInfo, .CommandInfo)
            End With

            If counter2 = intChange OrElse counter2 > intChange Then
                bDone = True
            End If

        Loop

        strRecord = ""

        ' Handlers are attached only now, just before step 03, so replies to steps 01 and 02 never
        ' reach ProcessSaveRecords even though they share option 13.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()

        _IsProcessing = True

        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords      'Give me the string
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords     'Okay, I'm done processing
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocketProxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        MyCommandInfo = New TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "13", "03", "N", strRecord)
        _IsProcessing = True

        'send the request to the server
        With _MySocketProxy
            .CommandInfo = MyCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Pending window messages keep being processed while waiting, and nothing past this loop
        ' runs until a handler or the timeout clears the flag.
        Do While _IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        Loop
        Return True

    End Function

    ''' <summary>
    ''' Reply handler for option 13. LAST_RECORD marks the save done and ERROR_RECORD reports a
    ''' failure; both detach the handlers and clear _IsProcessing, which ends the wait in
    ''' SaveRecords. Unlike ProcessDelete, it does not inspect per-record return codes.
    ''' </summary>
    Private Sub ProcessSaveRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "08" AndAlso MH.strOption = "13" Then

            Dim strArray() As String
            Dim intRec_Size As Integer
            Dim intNum_Recs As Integer
            Dim intStatus As Integer

            intRec_Size = MH.strRec_Size
            intNum_Recs = MH.strNum_Recs

            strArray = _SocketCallBack.Records

            intStatus = MH.strStatus

            Select Case intStatus

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.SINGLE_RECORD

                    _IsProcessing = True

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.MULTI_RECORDS

                    _IsProcessing = True

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.LAST_RECORD

                    remDatabaseEventHandles()
                    _isSaved = True
                    _IsProcessing = False

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.ERROR_RECORD

                    remDatabaseEventHandles()
                    _IsProcessing = False
                    DisplayStatus("Error updating records")

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Runs the same three-step exchange as SaveRecords, but with option 12, rows marked "Add" and
    ''' the total intAdd. New rows carry no audit history, so both audit dates and times are sent as
    ''' zeros and both IDs as blanks. A missing description is sent as 40 blanks.
    ''' </summary>
    Public Function AddRecords() As Boolean

        Dim MyCommandInfo As TELTANORDataStructures.ServerCommandInfo

        Dim j As Integer
        Dim strRecord As String = ""

        'clear receive array in scs database
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()

        'go pack up the information to send to the server -- will do this in a loop until all of the records are written to the server (max is 30)
        'set taskinfo
        _MySocketProxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        MyCommandInfo = New TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "12", "01", "N", strRecord)
        MyCommandInfo.NumberOfRecords = intAdd.ToString
        MyCommandInfo.RecordSize = "180"

        _IsProcessing = True

        'send command to the server
        With _MySocketProxy
            .CommandInfo = MyCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Dim bDone As Boolean = False
        Dim counter As Integer = 0
        Dim counter2 As Integer = 0

        Do While bDone = False

            strRecord = ""

            For j = 0 To grdAuthDetails.RowCount - 1

                If Not grdAuthDetails.Item("RowChanged", j).Value Is Nothing Then
                    If grdAuthDetails.Item("RowChanged", j).Value.ToString = "Add" Then

                        grdAuthDetails.Item("RowChanged", j).Value = ""
                        strRecord &= strDist.PadLeft(3, "0")
                        strRecord &= getFullYear(strYear)
                        strRecord &= qtxtAuthCode.Text.PadRight(20, " ")
                        strRecord &= grdAuthDetails.Item("Sequence", j).Value.ToString.PadLeft(8, "0")

                        internalAcctControl.Text = grdAuthDetails.Item("Account", j).Value.ToString()

                        If internalAcctControl.ClipText = _strDefaultAcct Then
                            strRecord &= Space(50)
                        Else
                            strRecord &= CoreRoutines.GetFixedLengthString(internalAcctControl.ClipText, 50, " "c, True)
                        End If

                        Dim tmpPct As String = Math.Floor(CDbl(grdAuthDetails.Item("AcctPct", j).Value) * 1000).ToString
                        strRecord &= CoreRoutines.GetFixedLengthString(tmpPct.Replace(".", ""), 7, "0"c, False)

                        If Not grdAuthDetails.Item("AcctDesc", j).Value Is Nothing Then
                            strRecord &= grdAuthDetails.Item("AcctDesc", j).Value.ToString.PadRight(40, " ")
                        Else
                            strRecord &= Space(40)
                        End If

                        ' These six fields, in order, are the add date, add time, add ID, change
                        ' date, change time and change ID, at the same widths as in SaveRecords.
                        strRecord &= "00000000"

                        strRecord &= "00000000"

                        strRecord &= Space(8)

                        strRecord &= "00000000"

                        strRecord &= "00000000"

                        strRecord &= Space(8)

                        counter += 1
                        counter2 += 1

                    End If
                End If

                'process 30 at a time
                If counter = 30 Then
                    counter = 0
                    Exit For
                End If

            Next

            'clear receive array in scs database
            _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SocketCallBack.ResetRecords()

            'go pack up the information to send to the server -- will do this in a loop until all of the records are written to the server (max is 30)
            'set taskinfo
            _MySocketProxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
            MyCommandInfo = New TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "12", "02", "N", strRecord)
            MyCommandInfo.NumberOfRecords = intAdd.ToString
            MyCommandInfo.RecordSize = "180"

            _IsProcessing = True

            'send command to the server
            With _MySocketProxy
                .CommandInfo = MyCommandInfo
                .SendCommand(.TaskInfo, .CommandInfo)
            End With

            ' As in SaveRecords, intAdd must not exceed the number of rows marked "Add", or this
            ' condition is never met.
            If counter2 = intAdd OrElse counter2 > intAdd Then
                bDone = True
            End If

        Loop

        strRecord = ""

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()

        _IsProcessing = True

        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords      'Give me the string
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords     'Okay, I'm done processing
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocketProxy.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        MyCommandInfo = New TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "12", "03", "N", strRecord)
        _IsProcessing = True

        'send the request to the server
        With _MySocketProxy
            .CommandInfo = MyCommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        Do While _IsProcessing = True
            System.Windows.Forms.Application.DoEvents()
        Loop
        Return True

    End Function

    ''' <summary>
    ''' Reply handler for option 12. It follows the same status handling as ProcessSaveRecords and
    ''' ends the wait in AddRecords.
    ''' </summary>
    Private Sub ProcessAddRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "08" AndAlso MH.strOption = "12" Then

            Dim strArray() As String
            Dim intRec_Size As Integer
            Dim intNum_Recs As Integer
            Dim intStatus As Integer

            intRec_Size = MH.strRec_Size
            intNum_Recs = MH.strNum_Recs

            strArray = _SocketCallBack.Records

            intStatus = MH.strStatus

            Select Case intStatus

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.SINGLE_RECORD

                    _IsProcessing = True

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.MULTI_RECORDS

                    _IsProcessing = True

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.LAST_RECORD

                    remDatabaseEventHandles()
                    _isSaved = True
                    _IsProcessing = False

                Case TELTANORDataStructures.NETProductionTransactionStringIndex.ERROR_RECORD

                    remDatabaseEventHandles()
                    _IsProcessing = False
                    DisplayStatus("Error adding records")

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Asks AcctManager to validate one account for the user's district and year. ReDim Accounts(1)
    ''' gives two slots, and both are filled with the same account fitted to 46 characters. Returns
    ''' False when the call reports an error message, which is shown as status, or when any result
    ''' has a nonzero ErrCode. Returns True otherwise, including when no results come back. An
    ''' ErrCode that does not parse as an integer counts as zero, so that result passes.
    ''' </summary>
    Private Function ValidateAccountNumbers(ByVal theAccount As String) As Boolean

        Dim Accounts() As String
        Dim NUMACCOUNTS As Integer = 1
        ReDim Accounts(NUMACCOUNTS)

        Dim index As Integer = 0
        For index = 0 To NUMACCOUNTS
            Accounts(index) = CoreRoutines.GetFixedLengthString(theAccount, 46, " "c, True)
        Next

        Dim accountValidationRequestInfo As AcctManager.AccountClassValidationInfoRequestBuffer
        accountValidationRequestInfo = New AcctManager.AccountClassValidationInfoRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear, Accounts, " ")
        Dim errMessage As String = Nothing
        Dim accountValidationResults() As AcctManager.AccountClassValidationInfo

        accountValidationResults = AcctManager.GetAccountClassValidationInfo(_MySocketProxy, accountValidationRequestInfo, errMessage)

        If Not String.IsNullOrEmpty(errMessage) Then

            DisplayStatus(errMessage.Trim())
            Return False

        Else

            Dim sb As Text.StringBuilder = New Text.StringBuilder()
            Dim valid As Boolean = False

            sb.AppendLine("The Account failed validation.")
            sb.AppendLine()

            If accountValidationResults IsNot Nothing Then
                For Each av As AcctManager.AccountClassValidationInfo In accountValidationResults
                    Dim cd As Integer = 0
                    Integer.TryParse(av.ErrCode, cd)
                    If cd <> 0 Then
                        ' valid is set on a failing result, so a True value here means the account
                        ' failed.
                        valid = True
                        sb.AppendLine(av.ToString)
                    End If
                Next
            End If

            If valid Then
                Return False
            Else
                Return True
            End If

        End If

    End Function

    ''' <summary>
    ''' Called from BackgroundWorker2's worker thread. BeginInvoke moves the grid update onto the
    ''' form's UI thread and returns without waiting for it to finish.
    ''' </summary>
    Private Sub UpdateAccountClass(ByVal clipText As String)

        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Writes the account chosen in the lookup into column 2 of the current grid row, reading it
    ''' from GLLookupWrapper.AccountReturned rather than from the clipText argument. When that
    ''' account is not blank and column 3 of the row is empty, the remaining percent fills the cell.
    ''' With dblPercentRemaining at 40, the cell gets "40.000" and the remainder drops to 0.
    ''' </summary>
    Private Sub UpdateClipText(ByVal clipText As String)

        ' The control is reconfigured for the current district first, so the returned account is
        ' split into that district's fields.
        SetUpAccountDataEntry(internalAcctControl, CurrentDistRecord)
        internalAcctControl.ClipText = GLLookupWrapper.AccountReturned
        grdAuthDetails.SetCellValue(2, grdAuthDetails.GetCurrentRow, internalAcctControl.FormattedText)

        If internalAcctControl.ClipText Is Nothing OrElse internalAcctControl.ClipText = "" Then
            'do nothing
        Else
            If grdAuthDetails.Item(3, grdAuthDetails.GetCurrentRow()).Value Is Nothing OrElse grdAuthDetails.Item(3, grdAuthDetails.GetCurrentRow()).Value.ToString.Trim = "" Then
                ' With no percent left, the cell stays empty and only a message is shown.
                If dblPercentRemaining > 0 Then
                    grdAuthDetails.Item(3, grdAuthDetails.GetCurrentRow()).Value = modGlobal.FormatNumericString(dblPercentRemaining, "##0.000")
                    dblPercentRemaining -= dblPercentRemaining
                Else
                    'display a msgbox that there is no percent remaining for this account code...thus it's not added to the grid
                    MsgBox("The total of the percents entered already equals or exceeds 100%")
                End If
            End If
        End If
    End Sub

    'sets up the account control for data entry.
    Friend Sub SetUpAccountDataEntry(ByRef actin As TELTANORSystem.GUI.Controls.TELTANORAccountClass, ByVal Districtin As TELTANORSystem.Databases.GLDSYS.DISTRICT)
        ' With On Error Resume Next, any assignment that fails is skipped and execution continues,
        ' so Setup still runs on a partly configured control.
        On Error Resume Next
        Dim ctr As Integer

        'set account field counts
        actin.FldCount = Districtin.AcNoFields

        ' Copies each field's length, delimiter and numeric flag (type "N") from the district
        ' definition, after FldCount has been set to the district's field count.
        For ctr = 0 To Districtin.AcNoFields - 1
            actin.FldLen(ctr) = Districtin.AcFieldLen(ctr)
            actin.FldDelimiter(ctr) = CType(Districtin.AcFieldDelim(ctr), Char)
            actin.FldNumeric(ctr) = IIf(Districtin.AcFieldType(ctr) = "N", True, False)

        Next ctr

        actin.AcctTitle = Districtin.AcctTitle
        actin.AllowLookUp = False
        ' District and year are formatted to two digits each, so district 5 with year 7 gives
        ' "AccountEntryList0507". Setup comes last, once every property is in place.
        actin.DataName = "AccountEntryList" & Format$(CType(Districtin.No, Integer), "00") & Format$(CType(TELTANORClass.UserYear, Integer), "00")
        actin.Setup()

    End Sub

    ''' <summary>
    ''' Opens the shared GL account lookup for users with maintenance rights and starts
    ''' BackgroundWorker2, which waits for the chosen account and then fills the current grid row. A
    ''' nonzero InitLookup result means the lookup cannot be opened, and only a message is shown.
    ''' Exceptions while showing the lookup are swallowed. The status text and cursor are reset on
    ''' every path past the security check.
    ''' </summary>
    Private Sub LaunchAccountLookup()

        If UserSecurityManager.USERSEC_SCS500.AllowMaintenance = False Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        frmMain.DisplayStatus("Loading account lookup")

        Application.DoEvents()

        'Launch standard GL account lookup
        GLLookupWrapper.DontReturnAcct = False

        ' DATAName here joins UserDiNo and UserYear as they are, without the two-digit formatting
        ' that SetUpAccountDataEntry applies.
        GLLookupWrapper.SessionID = TELTANORClass.SessionID
        GLLookupWrapper.UserDI = TELTANORClass.UserDiNo
        GLLookupWrapper.UserYR = TELTANORClass.UserYear
        GLLookupWrapper.UserSite = TELTANORClass.UserSite
        GLLookupWrapper.DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear


        Dim initStat As Integer
        initStat = GLLookupWrapper.InitLookup()

        If initStat <> 0 Then
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
        Else
            Try

                frmMain.DisplayStatus("")
                GLLookupWrapper.ShowLookUp(Nothing)

                ' The IsBusy check stops a second lookup from starting a second poller; a worker
                ' that is still waiting keeps polling.
                If Not Me.BackgroundWorker2.IsBusy Then
                    Me.BackgroundWorker2.RunWorkerAsync()
                End If

            Catch ex As Exception
            End Try

        End If

        frmMain.DisplayStatus("")

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Polls AccountReturned every 100 ms until it holds non-blank text, then hands that text to
    ''' UpdateAccountClass. There is no other exit, so the worker runs until an account comes back.
    ''' If AccountReturned is Nothing, Trim throws, and the Catch ends the worker without updating
    ''' the grid.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork

        Try

            Dim clipText As String = ""
            Do While clipText.Trim.Length <= 0
                clipText = GLLookupWrapper.AccountReturned
                Threading.Thread.Sleep(100)
            Loop

            UpdateAccountClass(clipText)

        Catch ex As Exception
        End Try

    End Sub

End Class
