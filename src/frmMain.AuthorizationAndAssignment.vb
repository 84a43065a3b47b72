' Handles two fixed-width record exchanges with the server through the shared socket proxy and its
' callback object. The authorization handler turns received records into holdTable rows. The
' assignment inquiry sends a request, then pumps the message loop until its handler, fed by the
' callback's receive and process-command events, clears _IsSearching and _IsProcessing. Assignment
' replies fill dtSubstituteAssignment from the first status "02" packet and dtWorkDay from later
' ones, and status "03" builds the date-sorted dvSubstituteAssignment. Handlers are detached when
' status "03" or "04" arrives, and the tables, flags and booFirstAssignmentReturnDone are reset
' before each inquiry is sent.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase


Partial Public Class frmMain
    Inherits Form
    Implements ITerminator 'Make this form a terminator

#Region "Shared Region"
    ''' <summary>
    ''' Callback for the socket's receive and process-command events when authorization records come
    ''' back. Rows are built from the callback's accumulated Records, not from strInfo, and are
    ''' appended to holdTable without clearing it first.
    ''' </summary>
    Public Sub ProcessAuthorizationHeaders(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Statuses "01" and "02" return at once, and "04" detaches and clears the busy flags
        ' without parsing. Status "03", or any status not listed, goes on to parse.
        Select Case MH.strStatus
            Case "01"
                Exit Sub
            Case "02"
                Exit Sub
            Case "03" 'Ignore or cancel search
                ' Detaching here keeps later server replies from running this parse again; the
                ' case then falls through to the parsing below.
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationHeaders
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationHeaders
            Case "04"
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationHeaders
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationHeaders
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
        End Select
        Dim ReturnedRecords() As String = _SocketCallBack.Records
        ' An empty buffer still clears both flags, so any DoEvents wait loop polling them can end.
        If ReturnedRecords(0) Is Nothing Then
            _IsProcessing = False
            _IsSearching = False
            Exit Sub
        End If
        ' Each record is a fixed-width line of MH.strRec_Size characters. The offsets below need
        ' at least 534 characters, ending with AuditDelID at characters 527-534.
        Dim recs() As String = SplitRecords(ReturnedRecords, CInt(MH.strRec_Size))
        Dim R As DataRow
        For Each rec As String In recs
            R = holdTable.NewRow
            ' Mid is 1-based: District is characters 1-3, Year 4-7, BatchID 8-15, AuthCode 16-35,
            ' and each later field starts where the previous one ends.
            R("District") = Mid(rec, 1, 3)
            R("Year") = Mid(rec, 4, 4)
            R("BatchID") = Mid(rec, 8, 8)
            R("AuthCode") = Mid(rec, 16, 20)
            R("EmpID") = Mid(rec, 36, 9)
            R("SSN") = Mid(rec, 45, 9)
            R("EmpName") = Mid(rec, 54, 64)
            Try
                ' A blank or all-zero CCYYMMDD field, or one that fails to convert, leaves
                ' StartDate at the row's default instead of stopping the record; EndDate and
                ' ExpDate work the same way.
                If Trim(Mid(rec, 118, 8)) <> "" AndAlso CInt(Mid(rec, 118, 8)) <> 0 Then
                    R("StartDate") = getDateFromCCYYMMDDString(Mid(rec, 118, 8))
                End If
            Catch ex As Exception

            End Try
            Try
                ' Eight-character time fields become an empty string when they are zero or will
                ' not parse, so only nonzero values reach FormatTimeString.
                If CInt(Mid(rec, 126, 8)) <> 0 Then
                    R("StartTime") = FormatTimeString(Mid(rec, 126, 8))
                Else
                    R("StartTime") = ""
                End If
            Catch ex As Exception
                R("StartTime") = ""
            End Try
            Try
                If Trim(Mid(rec, 134, 8)) <> "" AndAlso CInt(Mid(rec, 134, 8)) <> 0 Then
                    R("EndDate") = getDateFromCCYYMMDDString(Mid(rec, 134, 8))
                End If
            Catch ex As Exception

            End Try
            Try
                If CInt(Mid(rec, 142, 8)) <> 0 Then
                    R("EndTime") = FormatTimeString(Mid(rec, 142, 8))
                Else
                    R("EndTime") = ""
                End If
            Catch ex As Exception
                R("EndTime") = ""
            End Try
            Try
                If Trim(Mid(rec, 150, 8)) <> "" AndAlso CInt(Mid(rec, 150, 8)) <> 0 Then
                    R("ExpDate") = getDateFromCCYYMMDDString(Mid(rec, 150, 8))
                End If
            Catch ex As Exception

            End Try
            Try
                If CInt(Mid(rec, 158, 8)) <> 0 Then
                    R("ExpTime") = FormatTimeString(Mid(rec, 158, 8))
                Else
                    R("ExpTime") = ""
                End If
            Catch ex As Exception
                R("ExpTime") = ""
            End Try
            R("Requestor") = Mid(rec, 166, 64)
            R("Location") = Mid(rec, 230, 16)
            R("ReasonCode") = Mid(rec, 246, 16)
            R("Status") = Mid(rec, 262, 1)
            R("Description") = Mid(rec, 263, 200)
            ' Audit dates skip the blank and zero test and rely only on the caught exception to
            ' leave the column unset.
            Try
                R("AuditAddDate") = getDateFromCCYYMMDDString(Mid(rec, 463, 8))
            Catch ex As Exception

            End Try
            Try
                If CInt(Mid(rec, 471, 8)) <> 0 Then
                    R("AuditAddTime") = FormatTimeString(Mid(rec, 471, 8))
                Else
                    R("AuditAddTime") = ""
                End If
            Catch ex As Exception
                R("AuditAddTime") = ""
            End Try
            R("AuditAddID") = (Mid(rec, 479, 8))
            Try
                R("AuditChangeDate") = getDateFromCCYYMMDDString(Mid(rec, 487, 8))
            Catch ex As Exception

            End Try
            Try
                If CInt(Mid(rec, 495, 8)) <> 0 Then
                    R("AuditChangeTime") = FormatTimeString(Mid(rec, 495, 8))
                Else
                    R("AuditChangeTime") = ""
                End If
            Catch ex As Exception
                R("AuditChangeTime") = ""
            End Try
            R("AuditChangeID") = Mid(rec, 503, 8)
            Try
                R("AuditDelDate") = getDateFromCCYYMMDDString(Mid(rec, 511, 8))
            Catch ex As Exception

            End Try
            Try
                If CInt(Mid(rec, 519, 8)) <> 0 Then
                    R("AuditDelTime") = FormatTimeString(Mid(rec, 519, 8))
                Else
                    R("AuditDelTime") = ""
                End If
            Catch ex As Exception
                R("AuditDelTime") = ""
            End Try
            R("AuditDelID") = Mid(rec, 527, 8)
            ' New rows start marked unchanged, with "N" in RecordChanged.
            R("RecordChanged") = "N"
            holdTable.Rows.Add(R)

        Next

        ' Clearing both flags releases any caller waiting on them.
        _IsProcessing = False
        _IsSearching = False
    End Sub
#End Region


#Region "Employee Substitute Assignment Inquiry"
    ''' <summary>
    ''' Requests one week of substitute assignments for an employee and blocks, pumping window
    ''' messages, until ProcessAssignmentData has filled dtSubstituteAssignment, dtWorkDay and
    ''' dvSubstituteAssignment. The returned string is always empty, so callers read the tables
    ''' instead.
    ''' </summary>
    Public Function GetAssignmentData(ByVal District As String, ByVal SSN As String, ByVal Year As String, ByVal SearchDate As Date) As String
        Dim RequestCode As String = ""
        ' Columns are added only once, guarded by booSubstituteAssignmentDTBuilt, because adding a
        ' column name that already exists would throw.
        If booSubstituteAssignmentDTBuilt = False Then
            With dtSubstituteAssignment
                .Columns.Add("DateCol", System.Type.GetType("System.DateTime"))
                .Columns.Add("Sch", System.Type.GetType("System.String"))
                .Columns.Add("TeacherName", System.Type.GetType("System.String"))
                .Columns.Add("SubjGrd", System.Type.GetType("System.String"))
                .Columns.Add("Pseudo", System.Type.GetType("System.String"))
                .Columns.Add("TY", System.Type.GetType("System.String"))
                .Columns.Add("Day", System.Type.GetType("System.String"))
                .Columns.Add("P", System.Type.GetType("System.String"))
                .Columns.Add("Rate", System.Type.GetType("System.Double"))
                .Columns.Add("Seq", System.Type.GetType("System.String"))
            End With
            booSubstituteAssignmentDTBuilt = True
        End If

        dtSubstituteAssignment.Rows.Clear()
        dtWorkDay.Rows.Clear()
        ' Reset so that the next "02" packet is read as the assignment list rather than as
        ' work-day data.
        booFirstAssignmentReturnDone = False
        RequestCode = District
        ' The year segment is SearchDate's year when IsDateInFiscalYear accepts it, and the next
        ' year otherwise. For example, a 2023 date that fails the check sends getFullYear("2024").
        If IsDateInFiscalYear(SearchDate.Year.ToString, SearchDate) = True Then
            RequestCode = RequestCode & getFullYear(SearchDate.Year.ToString)
        Else
            RequestCode = RequestCode & getFullYear((SearchDate.Year + 1).ToString)
        End If
        RequestCode = RequestCode & SSN
        ' Moves the date back to that week's Monday. A Wednesday (DayOfWeek 3) gets AddDays(-2),
        ' while a Sunday (DayOfWeek 0) gets AddDays(1), which is the following Monday.
        RequestCode = RequestCode & getCCYYMMDDStringFromDate(SearchDate.AddDays((SearchDate.DayOfWeek - 1) * -1))
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()
        _IsSearching = True
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAssignmentData
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAssignmentData
        ' Removing before adding keeps repeated requests from subscribing HandleTimeout more than
        ' once.
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' The request string is District, fiscal year, SSN and the Monday date in CCYYMMDD, joined
        ' without separators.
        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, "02", "01", "00", "Y", RequestCode))
        ' Both loops run on the UI thread and end once the flags are cleared, as
        ' ProcessAssignmentData does on status "03" or "04".
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing

            Application.DoEvents()
        Loop
        Return ""

    End Function

    ''' <summary>
    ''' Handles the replies to GetAssignmentData. The first status "02" packet carries assignment
    ''' records of MH.strRec_Size characters, later "02" packets carry 11-character day records, and
    ''' "03" finishes the exchange.
    ''' </summary>
    Public Sub ProcessAssignmentData(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Dim Recs() As String
        Dim rec As String
        Dim addNewVacation As Boolean = True
        Dim RecRec As DataRow

        Select Case MH.strStatus
            Case "01"

            Case "02"
                If booFirstAssignmentReturnDone = False Then
                    Array.ForEach(Of String)(SplitStringIntoFixedSizeStringArray(strInfo, CInt(MH.strRec_Size)), AddressOf AddToAssignmentDT)
                    booFirstAssignmentReturnDone = True
                    Exit Select
                ElseIf booFirstAssignmentReturnDone = True Then
                    ' Each day record holds a CCYYMMDD date in characters 1-8, a two-character
                    ' code in 9-10 and a flag in 11, where "W" marks a work day.
                    Recs = SplitStringIntoFixedSizeStringArray(strInfo, 11)

                    For Each rec In Recs
                        RecRec = dtWorkDay.NewRow
                        RecRec("WeekDay") = getDateFromCCYYMMDDString(Mid(rec, 1, 8))
                        RecRec("WorkDay") = IIf(Mid(rec, 11, 1) = "W", True, False)
                        dtWorkDay.Rows.Add(RecRec)
                        ' A day whose characters 9-10 are "00" still gets an empty assignment row
                        ' with P "00", so that day appears in the date-sorted view. Its Day is the
                        ' four-space blank of the Day list, as the save writes it into the record.
                        If Mid(rec, 9, 2) = "00" Then
                            RecRec = dtSubstituteAssignment.NewRow
                            RecRec("DateCol") = getDateFromCCYYMMDDString(Mid(rec, 1, 8))
                            RecRec("Sch") = ""
                            RecRec("TeacherName") = ""
                            RecRec("SubjGrd") = ""
                            RecRec("Pseudo") = ""
                            RecRec("TY") = ""
                            RecRec("Day") = "    "
                            RecRec("P") = "00"
                            RecRec("Seq") = ""
                            dtSubstituteAssignment.Rows.Add(RecRec)
                        End If
                    Next

                    Exit Select
                Else
                    Exit Select
                End If
            Case "03"
                ' The view sorts real assignment rows and placeholder rows together by date.
                dvSubstituteAssignment = New DataView(dtSubstituteAssignment)
                dvSubstituteAssignment.Sort = "DateCol"
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAssignmentData
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAssignmentData
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
            Case "04"
                ' Status "04" ends the exchange without building a new sorted view.
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAssignmentData
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAssignmentData
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
        End Select
        If MH.strStatus = "02" Then
            booFirstAssignmentReturnDone = True
        End If


    End Sub

    ''' <summary>
    ''' Turns one assignment record into a dtSubstituteAssignment row. Records whose first three
    ''' characters are blank or "000" are skipped.
    ''' </summary>
    Private Sub AddToAssignmentDT(ByVal rec As String)
        Dim RecRec As DataRow
        If Mid(rec, 1, 3) <> "   " AndAlso Mid(rec, 1, 3) <> "000" Then
            RecRec = dtSubstituteAssignment.NewRow
            RecRec("DateCol") = getDateFromCCYYMMDDString(Mid(rec, 13, 8))
            RecRec("Sch") = Mid(rec, 63, 4)
            RecRec("TeacherName") = Mid(rec, 67, 28)
            RecRec("SubjGrd") = Mid(rec, 95, 8)
            RecRec("Pseudo") = Mid(rec, 103, 6)
            RecRec("TY") = Mid(rec, 111, 2)
            RecRec("Day") = Mid(rec, 113, 4)
            RecRec("P") = Mid(rec, 117, 2)
            ' Rate arrives as seven digits with two implied decimals, so "0012550" becomes 125.5.
            ' A non-numeric value throws out of the Array.ForEach, and the rest of that packet's
            ' records are not added.
            RecRec("Rate") = CDbl(Mid(rec, 119, 7)) / 100
            RecRec("Seq") = Mid(rec, 21, 2)
            dtSubstituteAssignment.Rows.Add(RecRec)
        End If
    End Sub

    ''' <summary>
    ''' Sends the first save command, with codes "02", "02" and "01", and returns at once without
    ''' attaching data handlers or waiting. This leaves _IsSearching True for other code to clear,
    ''' and the returned string is always empty.
    ''' </summary>
    Public Function SaveAssignmentDataFirst(ByVal District As String, ByVal SSN As String, ByVal SearchDate As Date) As String
        Dim RequestCode As String = ""
        ' This request orders its parts differently from the inquiry: District, a literal "0",
        ' SSN, then the fiscal year, with no week date.
        RequestCode = District
        RequestCode = RequestCode & "0"
        RequestCode = RequestCode & SSN
        If IsDateInFiscalYear(SearchDate.Year.ToString, SearchDate) = True Then
            RequestCode = RequestCode & getFullYear(SearchDate.Year.ToString)
        Else
            RequestCode = RequestCode & getFullYear((SearchDate.Year + 1).ToString)
        End If
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()
        _IsSearching = True
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, "02", "02", "01", "Y", RequestCode))
        Return ""

    End Function

#End Region

End Class
