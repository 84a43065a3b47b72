' Sends newly added authorization codes to the server, and loads, selects, browses and prints the
' grid of existing codes on the maintenance form. A nested class lays out a fixed-width report
' request. AddRecords picks rows whose RecordChanged is 'Add' and sends a header command, then the
' rows as fixed-width text in batches, then a closing command. ProcessAddRecords handles the
' replies to that closing command while AddRecords pumps the message loop; the two share
' _IsProcessing, which AddRecords waits on and ProcessAddRecords clears. tsbFindData_Click and
' GetHeaderRecords reload dtAuthCodeHeaders and store _strYear and _strDist, which AddRecords then
' writes at the start of every record.
Option Strict Off
Option Explicit On

Imports TELTANOR.Utilities
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETShared
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports System.ComponentModel
Imports System.Text
Imports TELTANOR.TELTANORDataObjects
Imports TELTANOR.Lib.Report

Partial Public Class frmAuthMaint
	Inherits VirtualMaintForm
    ''' <summary>
    ''' Returns True when there is nothing to add or once the closing command's wait ends, and
    ''' returns False only when ValidateRows rejects the rows, in which case nothing is sent. The
    ''' server's verdict is not in the return value; ProcessAddRecords records failures in
    ''' _UpdateFailed. The method blocks the caller in a DoEvents loop until _IsProcessing is
    ''' cleared.
    ''' </summary>
    Public Function AddRecords(ByRef dtPassedTable As DataTable) As Boolean
        Dim strData As String = ""
        Dim intIndex As Integer
        Dim selString As String = "RecordChanged = 'Add'"
        Dim dr() As DataRow
        Dim intStartIndex As Integer

        ' Select returns a fixed array of the matching rows. Because the array is taken up front,
        ' blanking RecordChanged later in the loop does not shift the indices used to reach each
        ' row.
        dr = dtPassedTable.Select(selString)

        ' An empty selection counts as success and sends no command at all.
        If dr Is Nothing OrElse dr.Length = 0 Then
            AddRecords = True
            Exit Function
        End If

        If Not ValidateRows(dr) Then Return False

        ' Caching is off for the header and batch sends; only the closing command further down
        ' switches to CACHE_RECORDS, so its replies can be read from _SocketCallBack.Records.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()

        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' Option "01" opens the exchange. It carries no data, only the count of rows to follow and
        ' the size of each record, and it precedes the "02" data batches and the closing "03".
        Dim cmdInfo As ServerCommandInfo = New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "02", "01", "N", strData)
        With cmdInfo
            .NumberOfRecords = dr.Length.ToString
            .RecordSize = RecordSize.ToString
        End With

        _IsProcessing = True
        With _MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Ceiling division of rows by RecordsPassed. For 30 rows with RecordsPassed of 13,
        ' Floor(30/13) = 2 and 30 Mod 13 = 4 > 0, so there are 3 batches. RecordsPassed must be
        ' positive, since with zero the division gives infinity and CInt throws.
        Dim loopNumber As Integer = CInt(Math.Floor(dr.Length / RecordsPassed))

        If dr.Length Mod RecordsPassed > 0 Then
            loopNumber += 1
        End If


        ' Each batch concatenates its fixed-width records into one strData string and sends it as
        ' its own "02" command.
        For batchNumber As Integer = 1 To loopNumber
            strData = ""

            ' Every batch except the last takes rows 0 through 12 of the batch, offset by
            ' (batchNumber - 1) * RecordsPassed. With RecordsPassed of 13, batch 2 covers rows 13
            ' to 25.
            If batchNumber < loopNumber Then
                intStartIndex = 0


                Dim strDate As String
                For intIndex = intStartIndex To 12
                    ' Each record starts with the district, left-padded to 3 with zeros, and the
                    ' full year from getFullYear, both taken from the last search rather than from
                    ' the row.
                    strData = strData & _strDist.PadLeft(3, "0")
                    strData = strData & getFullYear(_strYear)
                    ' PadLeft and PadRight only widen and never cut, so a value longer than its
                    ' width, such as a 21-character AuthCode, lengthens the record and shifts
                    ' every later field.
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("BatchID").ToString.PadLeft(8, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("AuthCode").ToString.PadRight(20, " ")
                    ' EmpID and SSN are padded on the right with zeros, so "1234" becomes
                    ' "123400000"; the fill goes after the digits, not before them.
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EmpID").ToString.PadRight(9, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("SSN").ToString.PadRight(9, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EmpName").ToString.PadRight(64, " ")
                    ' An empty date, or one isZeroDate accepts, is written as eight zeros.
                    ' Otherwise the text is parsed with CDate, which throws on text it cannot
                    ' read, and written in CCYYMMDD form.
                    If dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartDate").ToString <> "" AndAlso
                        Not isZeroDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartDate").ToString)) Then
                        strData = strData & getCCYYMMDDStringFromDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartDate").ToString))
                    Else
                        strData = strData & "00000000"
                    End If
                    ' Times lose their colons and dot and are zero-filled to 8. "09:15" becomes
                    ' "0915", then "09150000"; "12:30:00.5" becomes "123000.5", then "1230005",
                    ' then "12300050". The second PadRight refills the place the removed dot left.
                    strDate = dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartTime").ToString.Replace(":", "").PadRight(8, "0")
                    strData = strData & strDate.Replace(".", "").PadRight(8, "0")
                    If dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndDate").ToString <> "" AndAlso
                        Not isZeroDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndDate").ToString)) Then
                        strData = strData & getCCYYMMDDStringFromDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndDate").ToString))
                    Else
                        strData = strData & "00000000"
                    End If
                    strDate = dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndTime").ToString.Replace(":", "").PadRight(8, "0")
                    strData = strData & strDate.Replace(".", "").PadRight(8, "0")
                    If dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpDate").ToString <> "" AndAlso
                        Not isZeroDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpDate").ToString)) Then
                        strData = strData & getCCYYMMDDStringFromDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpDate").ToString))
                    Else
                        strData = strData & "00000000"
                    End If
                    strDate = dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpTime").ToString.Replace(":", "").PadRight(8, "0")
                    strData = strData & strDate.Replace(".", "").PadRight(8, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Requestor").ToString.PadRight(64, " ")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Location").ToString.PadRight(16, " ")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ReasonCode").ToString.PadRight(16, " ")
                    ' Status is appended with no padding, so its length in the row sets its width
                    ' in the record.
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Status").ToString
                    ' After the description come three groups of 8 zeros, 8 zeros and 8 spaces: a
                    ' constant 72-character tail that carries no row data.
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Description").ToString.PadRight(200, " ")
                    'SCR 32718
                    strData = strData & "00000000"
                    'SCR 32718
                    strData = strData & "00000000"
                    strData = strData & Space(8)

                    strData = strData & "00000000"
                    'SCR 32718
                    strData = strData & "00000000"
                    strData = strData & Space(8)

                    strData = strData & "00000000"
                    'SCR 32718
                    strData = strData & "00000000"
                    strData = strData & Space(8)

                    ' Clearing RecordChanged marks the row as sent. The AcceptChanges call after
                    ' all batches then commits this and every other pending change in the table.
                    dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("RecordChanged") = ""
                Next
            Else
                ' The last batch starts at (batchNumber - 1) * RecordsPassed and runs to the final
                ' row. With 30 rows and RecordsPassed of 13 it starts at 26, and intIndex goes
                ' from 0 to 3, covering rows 26 to 29. The field layout below must stay identical
                ' to the full-batch branch above.
                intStartIndex = (batchNumber - 1) * RecordsPassed
                For intIndex = 0 To dr.Length - 1 - intStartIndex
                    Dim strDate As String
                    strData = strData & _strDist.PadLeft(3, "0")
                    strData = strData & getFullYear(_strYear)
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("BatchID").ToString.PadLeft(8, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("AuthCode").ToString.PadRight(20, " ")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EmpID").ToString.PadRight(9, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("SSN").ToString.PadRight(9, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EmpName").ToString.PadRight(64, " ")
                    If dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartDate").ToString <> "" AndAlso
                        Not isZeroDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartDate").ToString)) Then
                        strData = strData & getCCYYMMDDStringFromDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartDate").ToString))
                    Else
                        strData = strData & "00000000"
                    End If
                    strDate = dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("StartTime").ToString.Replace(":", "").PadRight(8, "0")
                    strData = strData & strDate.Replace(".", "").PadRight(8, "0")
                    If dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndDate").ToString <> "" AndAlso
                        Not isZeroDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndDate").ToString)) Then
                        strData = strData & getCCYYMMDDStringFromDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndDate").ToString))
                    Else
                        strData = strData & "00000000"
                    End If
                    strDate = dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("EndTime").ToString.Replace(":", "").PadRight(8, "0")
                    strData = strData & strDate.Replace(".", "").PadRight(8, "0")
                    If dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpDate").ToString <> "" AndAlso
                        Not isZeroDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpDate").ToString)) Then
                        strData = strData & getCCYYMMDDStringFromDate(CDate(dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpDate").ToString))
                    Else
                        strData = strData & "00000000"
                    End If
                    strDate = dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ExpTime").ToString.Replace(":", "").PadRight(8, "0")
                    strData = strData & strDate.Replace(".", "").PadRight(8, "0")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Requestor").ToString.PadRight(64, " ")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Location").ToString.PadRight(16, " ")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("ReasonCode").ToString.PadRight(16, " ")
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Status").ToString
                    strData = strData & dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("Description").ToString.PadRight(200, " ")
                    'SCR 32718
                    strData = strData & "00000000"
                    'SCR 32718
                    strData = strData & "00000000"
                    strData = strData & Space(8)

                    strData = strData & "00000000"
                    'SCR 32718
                    strData = strData & "00000000"
                    strData = strData & Space(8)

                    strData = strData & "00000000"
                    'SCR 32718
                    strData = strData & "00000000"
                    strData = strData & Space(8)

                    dr(intIndex + (batchNumber - 1) * RecordsPassed).Item("RecordChanged") = ""
                Next
            End If

            ' Each batch is sent with caching off, like the header; only the closing command below
            ' caches replies.
            _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SocketCallBack.ResetRecords()

            _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
            cmdInfo = New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "02", "02", "N", strData)

            With cmdInfo
                ' NumberOfRecords is the total selected row count, the same value sent with the
                ' header, not the number of rows in this batch.
                .NumberOfRecords = dr.Length.ToString
                .RecordSize = RecordSize.ToString
            End With

            _IsProcessing = True
            With _MySocketProxy
                .CommandInfo = cmdInfo
                .SendCommand(.TaskInfo, .CommandInfo)
            End With
        Next

        ' Commits the table's changes, including the blanked RecordChanged values, before the
        ' closing command is sent. A failure reported later by ProcessAddRecords therefore does
        ' not return these rows to the 'Add' selection.
        dtPassedTable.AcceptChanges()
        ' strData is emptied so the closing "03" command carries no record data.
        strData = ""

        '****************************************************************
        '*  Set Up Event Handlers for and Send the Preprocessing Command
        '****************************************************************
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()
        _IsProcessing = True

        ' One handler takes both process-command and receive-complete notifications and filters on
        ' command "08" and option "02" itself. All three handlers are attached before the closing
        ' command is sent.
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout


        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' Option "03" closes the exchange. It is the only command in this method sent with record
        ' caching, so ProcessAddRecords can read its status records.
        cmdInfo = New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "02", "03", "N", strData)

        _IsProcessing = True
        With _MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Pumps Windows messages until a handler sets _IsProcessing to False. While it spins, the
        ' form stays responsive and other events on it can run.
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        Return True
    End Function
    ''' <summary>
    ''' Handles replies to the add exchange. Preprocessing and Confirmation keep _IsProcessing set
    ''' so AddRecords keeps waiting; a status record or a no-records reply ends the wait. Only the
    ''' first recognised error code in a status reply is shown.
    ''' </summary>
    Private Sub ProcessAddRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Replies for other commands or options are ignored here, since this handler is attached
        ' to callback events that any command can raise.
        If MH.strCmd <> "08" Then Exit Sub

        If MH.strOption <> "02" Then Exit Sub

        ' Records holds the replies cached after the closing command switched caching to
        ' CACHE_RECORDS.
        Dim strRecords As String() = _SocketCallBack.Records

        ' CInt throws if strStatus is not numeric text.
        Select Case CInt(MH.strStatus)

            Case TELTANORSocketProxy.ServerRequestStatus.Preprocessing
                _IsProcessing = True

            Case TELTANORSocketProxy.ServerRequestStatus.Confirmation
                _IsProcessing = True

            Case TELTANORSocketProxy.ServerRequestStatus.StatusRecord
                ' Each status record is 536 characters. The two-character result code sits at
                ' positions 535 and 536 (Mid is 1-based), and the 20 characters from position 16
                ' are shown as the code.
                Dim tmpRecords As String() = SplitRecords(strRecords, 536)
                For Each strTemp As String In tmpRecords
                    Select Case Mid(strTemp, 535, 2)
                        Case "01"
                            _UpdateFailed = True
                            DisplayStatus("Invalid district for Code " & Mid(strTemp, 16, 20))

                        Case "02"
                            _UpdateFailed = True
                            DisplayStatus("Invalid year for Code " & Mid(strTemp, 16, 20))

                        Case "04"
                            _UpdateFailed = True
                            DisplayStatus("Missing Auth Code")

                        Case "05"
                            _UpdateFailed = True
                            DisplayStatus("Code " & Trim(Mid(strTemp, 16, 20)) & " already exists")

                        Case "08"
                            _UpdateFailed = True
                            DisplayStatus("Error adding Code " & Mid(strTemp, 16, 20))

                        ' Any other result code is skipped, so the loop stops only on the first
                        ' record whose code is 01, 02, 04, 05 or 08.
                        Case Else
                            Continue For
                    End Select
                    ' Just need to display first error message in the list and then exit
                    ' rather than everytime throwing a msg box on entire list
                    Exit For
                Next
                remDatabaseEventHandles()
                ' _isSaved is set whether or not an error code was found; _UpdateFailed is what
                ' tells the two outcomes apart. _IsProcessing is cleared last, so AddRecords' wait
                ' ends only after the handler cleanup call.
                _isSaved = True
                _IsProcessing = False

            ' A no-records reply counts as a failed add and also ends the wait.
            Case TELTANORSocketProxy.ServerRequestStatus.NoRecordsFound
                _UpdateFailed = True
                remDatabaseEventHandles()
                _IsProcessing = False
                DisplayStatus("Error adding records")
        End Select

    End Sub
    ''' <summary>
    ''' Search handler for both the menu item and the toolbar button. It clears and reloads
    ''' dtAuthCodeHeaders from the search fields and rebinds the grid. It also stores the district
    ''' and year that AddRecords later writes into every record.
    ''' </summary>
    Private Sub tsbFindData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearch.Click, tsbFindData.Click
        Dim iRowCounter As Integer

        ' clear the header table
        Try
            dtAuthCodeHeaders.Rows.Clear()
        Catch ex As Exception
        Finally

        End Try
        Dim strAuthCodeFrom As String = ""
        ' A filled auth code bound is left-padded with zeros to DefaultAuthCodeLength. With a
        ' length of 6, an entry of "42" is searched as "000042"; empty bounds stay empty.
        If qtxtAuthCodeFrom.Text <> "" Then
            strAuthCodeFrom = qtxtAuthCodeFrom.Text.PadLeft(UserSecurityManager.USERSEC_SCS500.DefaultAuthCodeLength, "0")
        End If

        Dim strAuthCodeTo As String = ""
        If qtxtAuthCodeTo.Text <> "" Then
            strAuthCodeTo = qtxtAuthCodeTo.Text.PadLeft(UserSecurityManager.USERSEC_SCS500.DefaultAuthCodeLength, "0")
        End If

        ' An empty status selection is sent as an empty string.
        dtAuthCodeHeaders = _frmmain.GetAuthorizationHeaders(qcmbDistrict.SelectedValue.ToString, qtxtYear.Text, strAuthCodeFrom, strAuthCodeTo, qtxtEmpAccessID.Text, mskSSN1.Text, qtxtLocation.Text, qtxtReason.Text, If(qcmbStatus.SelectedValue IsNot Nothing, qcmbStatus.SelectedValue.ToString, ""))

        ' These two fields feed AddRecords. Changing the district or year fields without searching
        ' again leaves the old values in place.
        _strYear = qtxtYear.Text
        _strDist = qcmbDistrict.SelectedValue.ToString
        grdAuthorizationCodes.DataSource = dtAuthCodeHeaders
        ' Column bindings name DataTable columns, so a renamed column in the table from
        ' GetAuthorizationHeaders must be matched here and in GetHeaderRecords.
        colACCode.DataPropertyName = "AuthCode"
        colACEmpID.DataPropertyName = "EmpID"
        colACExpDate.DataPropertyName = "ExpDate"
        colACLocation.DataPropertyName = "Location"
        colACReasonCode.DataPropertyName = "ReasonCode"
        colACStartDate.DataPropertyName = "StartDate"
        colACStatus.DataPropertyName = "Status"
        colACAddAuditID.DataPropertyName = "AuditAddID"
        colACAuditDate.DataPropertyName = "AuditAddDate"
        colACAddAuditTime.DataPropertyName = "AuditAddTime"
        colACChangeAuditID.DataPropertyName = "AuditChangeID"
        colACChangeAuditDate.DataPropertyName = "AuditChangeDate"
        colACChangeAuditTime.DataPropertyName = "AuditChangeTime"
        colACDelAuditDate.DataPropertyName = "AuditDelDate"
        colACDelAuditID.DataPropertyName = "AuditDelID"
        colACDelAuditTime.DataPropertyName = "AuditDelTime"
        colACRecordChanged.DataPropertyName = "RecordChanged"
        colACCheckBox.DataPropertyName = "CheckBox"

        ' Marks the loaded rows unchanged and, with _isDirty reset below, starts a fresh search
        ' with no pending edits.
        dtAuthCodeHeaders.AcceptChanges()

        ' Loaded codes are made read-only in the grid, so an existing code cannot be edited in
        ' place.
        For iRowCounter = 0 To grdAuthorizationCodes.RowCount - 1
            grdAuthorizationCodes.Item("colACCode", iRowCounter).ReadOnly = True
        Next

        _isDirty = False

    End Sub

    ''' <summary>
    ''' Copies the chosen status into every grid row whose first column holds "1". A blank or
    ''' missing choice changes nothing.
    ''' </summary>
    Private Sub btnChangeSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeSelected.Click
        Dim i As Integer

        If qcmbStatusChange.SelectedValue Is Nothing OrElse qcmbStatusChange.SelectedValue.ToString.Trim = "" Then
            Exit Sub
        End If

        With grdAuthorizationCodes
            For i = 0 To .RowCount - 1
                ' Column index 0 is tested by position, while btnChangeAll_Click and
                ' btnUnselect_Click write "1" and "0" to colACCheckBox by name. The two agree only
                ' while that column stays first.
                If .Item(0, i).Value.ToString = "1" Then
                    .Item("colACStatus", i).Value = qcmbStatusChange.SelectedValue.ToString
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Marks every grid row selected by writing the string "1", the value btnChangeSelected_Click
    ''' tests for.
    ''' </summary>
    Private Sub btnChangeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeAll.Click
        Dim i As Integer

        With grdAuthorizationCodes
            For i = 0 To .RowCount - 1
                .Item("colACCheckBox", i).Value = "1"
            Next
        End With
    End Sub

    ''' <summary>
    ''' Clears every selection by writing "0".
    ''' </summary>
    Private Sub btnUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselect.Click
        Dim i As Integer
        With grdAuthorizationCodes
            For i = 0 To .RowCount - 1
                .Item("colACCheckBox", i).Value = "0"
            Next
        End With
    End Sub
    ''' <summary>
    ''' Performs the same reload as tsbFindData_Click, except the auth code bounds are passed as
    ''' typed, without zero padding. It always returns an empty string.
    ''' </summary>
    Public Function GetHeaderRecords() As String
        Dim iRowCounter As Integer
        ' clear the header table
        Try
            dtAuthCodeHeaders.Rows.Clear()
        Catch ex As Exception
        Finally

        End Try
        dtAuthCodeHeaders = _frmmain.GetAuthorizationHeaders(qcmbDistrict.SelectedValue.ToString, qtxtYear.Text, qtxtAuthCodeFrom.Text, qtxtAuthCodeTo.Text, qtxtEmpAccessID.Text, mskSSN1.Text, qtxtLocation.Text, qtxtReason.Text, If(qcmbStatus.SelectedValue IsNot Nothing, qcmbStatus.SelectedValue.ToString, ""))

        _strYear = qtxtYear.Text
        _strDist = qcmbDistrict.SelectedValue.ToString
        grdAuthorizationCodes.DataSource = dtAuthCodeHeaders
        colACCode.DataPropertyName = "AuthCode"
        colACEmpID.DataPropertyName = "EmpID"
        colACExpDate.DataPropertyName = "ExpDate"
        colACLocation.DataPropertyName = "Location"
        colACReasonCode.DataPropertyName = "ReasonCode"
        colACStartDate.DataPropertyName = "StartDate"
        colACStatus.DataPropertyName = "Status"
        colACAddAuditID.DataPropertyName = "AuditAddID"
        colACAuditDate.DataPropertyName = "AuditAddDate"
        colACAddAuditTime.DataPropertyName = "AuditAddTime"
        colACChangeAuditID.DataPropertyName = "AuditChangeID"
        colACChangeAuditDate.DataPropertyName = "AuditChangeDate"
        colACChangeAuditTime.DataPropertyName = "AuditChangeTime"
        colACDelAuditDate.DataPropertyName = "AuditDelDate"
        colACDelAuditID.DataPropertyName = "AuditDelID"
        colACDelAuditTime.DataPropertyName = "AuditDelTime"
        colACRecordChanged.DataPropertyName = "RecordChanged"
        colACCheckBox.DataPropertyName = "CheckBox"

        dtAuthCodeHeaders.AcceptChanges()

        For iRowCounter = 0 To grdAuthorizationCodes.RowCount - 1
            grdAuthorizationCodes.Item("colACCode", iRowCounter).ReadOnly = True
        Next

        _isDirty = False
        Return ""
    End Function
    ''' <summary>
    ''' Moves the grid's current cell and returns the bound row view. BrowseDirection is matched
    ''' against Browse_Records member names such as "NextRec"; an unknown string returns Nothing.
    ''' </summary>
    Public Function GetNextRecord(ByVal BrowseDirection As String) As DataRowView

        Select Case BrowseDirection
            Case Browse_Records.FirstRec.ToString
                Me.grdAuthorizationCodes.GotoCell(0, 0, True)
                Return DirectCast(grdAuthorizationCodes.CurrentRow.DataBoundItem, DataRowView)
            Case Browse_Records.LastRec.ToString
                Me.grdAuthorizationCodes.GotoCell(grdAuthorizationCodes.RowCount - 1, 0, True)
                Return DirectCast(grdAuthorizationCodes.CurrentRow.DataBoundItem, DataRowView)
            Case Browse_Records.PreviousRec.ToString
                ' Nothing is returned at either end rather than wrapping: PreviousRec stops at row
                ' 0 and NextRec stops at the last row.
                If grdAuthorizationCodes.RowIndex < 1 Then
                    ' beginning of table
                    Return Nothing
                Else
                    Me.grdAuthorizationCodes.GotoCell(grdAuthorizationCodes.RowIndex - 1, 0, True)
                    Return DirectCast(grdAuthorizationCodes.CurrentRow.DataBoundItem, DataRowView)
                End If
            Case Browse_Records.NextRec.ToString
                If grdAuthorizationCodes.RowIndex = grdAuthorizationCodes.RowCount - 1 Then
                    ' end of table
                    Return Nothing
                Else
                    Me.grdAuthorizationCodes.GotoCell(grdAuthorizationCodes.RowIndex + 1, 0, True)
                    Return DirectCast(grdAuthorizationCodes.CurrentRow.DataBoundItem, DataRowView)
                End If
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' The form closes only when SaveData reports success; otherwise it stays open with the edits.
    ''' </summary>
    Private Sub tsmSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveClose.Click, tsbSaveClose.Click
        If SaveData() Then Close()
    End Sub


    ''' <summary>
    ''' On Error Resume Next lets any error from PrintForm pass silently.
    ''' </summary>
    Private Sub tsbPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
100:    On Error Resume Next

1000:   PrintForm(Me)

    End Sub


    Partial Public Class STTRequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' STTRequestParms holds the parameters of a report request and serializes them with
        ''' ToString into one fixed-layout string, in which the stored district appears twice, at
        ''' widths 3 and 2.
        ''' </summary>
        Private _dist As String
        Private _FY As String

        ''' <summary>
        ''' Sets the initial StringBuilder capacity in ToString; it places no upper bound on the
        ''' output.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        ' 12/22/10
        Public Sub New()
            MyBase.New()
        End Sub

        ' 12/22/10
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional ByVal siteNumber As String = "0000")
            ' Sets district, fiscal year, date and site. siteNumber defaults to "0000", the same
            ' value the field starts with.
            MyBase.New()
            Me.Dist = dist
            Me.FY = fy
            Me.Date = osDate
            Me.SiteNumber = siteNumber
        End Sub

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

#Region " Report Title "
        ''' <summary>
        ''' Field behind ReportOption; ToString writes both its numeric value and its title from
        ''' GetReportTitle.
        ''' </summary>
        Dim _ReportOption As frmAuthMaint.ReportTitleOption
        Friend Property ReportOption() As frmAuthMaint.ReportTitleOption
            Get
                Return _ReportOption
            End Get
            Set(ByVal Value As frmAuthMaint.ReportTitleOption)
                _ReportOption = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Date starts at the date picker's ZERO_DATE until it is set.
        ''' </summary>
        Private _Date As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
        Public Property [Date]() As Date
            Get
                Return _Date
            End Get
            Set(ByVal value As Date)
                _Date = value
            End Set
        End Property

        ''' <summary>
        ''' Default stream file name, written by ToString at width 30.
        ''' </summary>
        Private _streamFile As String = "STT100ST.!PJSCH.!PACT"
        Public Property StreamFile() As String
            Get
                Return _streamFile
            End Get
            Set(ByVal value As String)
                _streamFile = value
            End Set
        End Property

        Private _siteNumber As String = "0000"
        Public Property SiteNumber() As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal value As String)
                _siteNumber = value
            End Set
        End Property

        Private _MonthYear As String = "    "
        Public Property MonthYear() As String
            Get
                Return _MonthYear
            End Get

            Set(ByVal Value As String)
                _MonthYear = Value
            End Set
        End Property

        Private _YTD As String = "N"
        Public Property YTD() As String
            Get
                Return _YTD
            End Get

            Set(ByVal Value As String)
                _YTD = Value
            End Set
        End Property

        Private _PayrollCycleCode As String = "   "
        Public Property PayrollCycleCode() As String
            Get
                Return _PayrollCycleCode
            End Get

            Set(ByVal Value As String)
                _PayrollCycleCode = Value
            End Set
        End Property

        Private _SummaryFlag As String = " "
        Public Property SummaryFlag() As String
            Get
                Return _SummaryFlag
            End Get
            Set(ByVal Value As String)
                _SummaryFlag = Value
            End Set
        End Property

        Private _AddFiscalYear As String = "N"

        Private _SSN As String = "       "
        ' 9/3/09
        Private _ssnMask As String

        ''' <summary>
        ''' Space filler appended after the header fields in ToString.
        ''' </summary>
        Private _rfu As String = Space(3876)


        ''' <summary>
        ''' The layout is: district at width 3, full year, site number as stored, stream file at
        ''' width 30, district again at width 2, FY as stored, the report option as decimal text,
        ''' and its title at width 50, followed by the 3876-space filler. SiteNumber, FY and the
        ''' option number are not padded, so their lengths move the offsets of later fields; option
        ''' 3 is written "3" and option 12 "12".
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim sb As StringBuilder = New StringBuilder(STTRequestParms.SIZE)
            sb.Append(GetFixedLengthString(Dist, 3, "0"c))
            sb.Append(getFullYear(FY))
            sb.Append(SiteNumber)
            sb.Append(GetFixedLengthString(StreamFile, 30, " "c, True))
            sb.Append(GetFixedLengthString(Dist, 2, "0"c))
            sb.Append(FY)
            sb.Append(CInt(ReportOption))

            sb.Append(GetFixedLengthString(GetReportTitle(ReportOption), 50, " "c, True))

            Select Case ReportOption
                Case Else
            End Select
            sb.Append(_rfu)
            Return sb.ToString


        End Function

    End Class

End Class
