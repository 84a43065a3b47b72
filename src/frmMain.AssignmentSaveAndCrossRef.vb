' Builds fixed-width teacher assignment records from the substitute assignment grid and sends them
' to the server, requests assignment data by name, and loads cross-reference code lists into form
' tables. Each request method follows the same order: set the socket callback's caching mode,
' reset its records, attach its handler to the receive and process notifications, register
' HandleTimeout once, send a ServerCommandInfo, then pump DoEvents until _IsSearching and
' _IsProcessing are both False. The matching handler reads MH.strStatus, detaches itself on "03"
' or "04" and clears those flags, which releases the waiting caller. The save returns
' booServerReturn, while the name and cross-reference lookups leave their results in
' reademployeebyname and dtCrossReferenceDisp/dtCrossReference.
Imports System.Text

Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.MetaData
Imports Microsoft.VisualBasic
Imports System
Imports System.Diagnostics
Imports System.Linq
Imports System.Xml.Linq

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Save Teacher Assignment Data Second"
    ''' <summary>
    ''' Save Teacher Assignment Data
    ''' </summary>
     Public Function SaveAssignmentDataSecond(ByVal District As String,
                                        ByVal SSN As String,
                                        ByVal SearchDate As Date,
                                        ByVal dtTeacher As DataTable) As Boolean

        ' Replaced with a fresh builder for each grid row, so one row's fields never carry into
        ' the next record.
        Dim strRecord As New StringBuilder()
        ' Indexed by Date.DayOfWeek (0 = Sunday to 6 = Saturday) to number each weekday's
        ' assignments; slot 7 is never reached by that index.
        Dim intDayCount(7) As Integer
        ' Holds, for each weekday, the concatenation of every record built for that day.
        Dim strDayDetail(7) As String

        ' Only ProcessSaveAssignmentData sets this True, on status "03"; any other outcome leaves
        ' the save reported as failed.
        booServerReturn = False

        ' Gives every counter and day buffer a known start, so the += appends and increments below
        ' begin from zero and an empty string.
        For x As Integer = 0 To 7
            intDayCount(x) = 0
            strDayDetail(x) = ""
        Next

        For Each row As DataRow In dtSubstituteAssignment.Rows
            ' Rows deleted from the grid stay in the table as Deleted and are not sent.
            If row.RowState = DataRowState.Deleted Then Continue For
            'Row is not added if school is blank
            If row("Sch").ToString() <> "" Then
                'Values are being pulled from row on datagrid and added to the strRecord stringbuilder
                strRecord = New StringBuilder()
                ' District prefix differs by server data type: for District "12" a non-QDBI server
                ' gets "120" and a QDBI server gets "012".
                If EntryPoint._MySocketProxy.ServerDataType <> "QDBI" Then
                    strRecord.Append(District)
                    strRecord.Append("0")
                Else
                    strRecord.Append(District.PadLeft(3, "0"))
                End If
                strRecord.Append(SSN)
                strRecord.Append(getCCYYMMDDStringFromDate(CDate(row("DateCol").ToString)))
                ' The weekday counter is bumped before it is written, so the first Monday row gets
                ' sequence "01", the second "02", and so on.
                intDayCount(CDate(row("DateCol").ToString).DayOfWeek) += 1
                strRecord.Append(intDayCount(CDate(row("DateCol").ToString).DayOfWeek).ToString.PadLeft(2, "0"))

                ' Same district prefix rule as above, repeated for the second key segment.
                If EntryPoint._MySocketProxy.ServerDataType <> "QDBI" Then
                    strRecord.Append(District)
                    strRecord.Append("0")
                Else
                    strRecord.Append(District.PadLeft(3, "0"))
                End If
                strRecord.Append(SSN)

                ' Chooses the two-digit year: if SearchDate falls in the fiscal year named by its
                ' own year, characters 3–4 of that year are used, otherwise those of the next
                ' year; Mid(..., 3, 2) turns "2024" into "24".
                If IsDateInFiscalYear(SearchDate.Year.ToString, SearchDate) Then
                    strRecord.Append(Mid(getFullYear(SearchDate.Year.ToString), 3, 2))
                Else
                    strRecord.Append(Mid(getFullYear((SearchDate.Year + 1).ToString), 3, 2))
                End If

                ' Third district prefix, again following the QDBI rule.
                If EntryPoint._MySocketProxy.ServerDataType <> "QDBI" Then
                    strRecord.Append(District)
                    strRecord.Append("0")
                Else
                    strRecord.Append(District.PadLeft(3, "0"))
                End If

                ' dtTeacher is keyed on the trimmed text of TeacherName. VACANCY rows are never
                ' looked up, so they go with a blank teacher SSN and their own text as the name.
                Dim teacherRow As DataRow = dtTeacher.Rows.Find(Trim(row("TeacherName").ToString))
                ' Nine spaces keep the teacher SSN field at its width when the name is not found
                ' in dtTeacher.
                Dim teacherSSN As String = Space(9)
                Dim teacherName As String = Trim(row("TeacherName").ToString)
                ' A matched teacher supplies both the SSN and the Name stored in dtTeacher, which
                ' replaces the grid text.
                If teacherRow IsNot Nothing Then
                    teacherSSN = teacherRow("SSN").ToString
                    teacherName = teacherRow("Name").ToString
                End If
                strRecord.Append(teacherSSN)

                ' Same fiscal-year choice as the earlier segment, so both two-digit years in the
                ' record always agree.
                If IsDateInFiscalYear(SearchDate.Year.ToString, SearchDate) Then
                    strRecord.Append(Mid(getFullYear(SearchDate.Year.ToString), 3, 2))
                Else
                    strRecord.Append(Mid(getFullYear((SearchDate.Year + 1).ToString), 3, 2))
                End If

                strRecord.Append(getCCYYMMDDStringFromDate(CDate(row("DateCol").ToString)))
                strRecord.Append(getFullYear(SearchDate.Year.ToString))
                ' School is appended as it stands, without padding, so its width is whatever the
                ' grid holds.
                strRecord.Append(row("Sch").ToString)
                ' PadRight only widens; a name longer than 28 characters is kept whole and shifts
                ' every later field.
                strRecord.Append(teacherName.PadRight(28, " "))
                strRecord.Append(row("SubjGrd").ToString.PadRight(8, " "))
                strRecord.Append(row("Pseudo").ToString.PadRight(6, " "))
                ' Unlike the key prefixes, the district is appended here with no "0" suffix or
                ' left padding.
                strRecord.Append(District)
                strRecord.Append(row("TY").ToString.PadRight(2, " "))
                strRecord.Append(row("Day").ToString)
                strRecord.Append(row("P").ToString)
                ' Rate is scaled to hundredths and written as seven digits: a Rate of 12.5 becomes
                ' 1250 and then "0001250".
                Dim rateString As String = (CDbl(row("Rate")) * 100).ToString("0000000")
                strRecord.Append(rateString)
                ' Thirty trailing spaces close every record.
                strRecord.Append(Space(30))

                Dim length = strRecord.ToString.Length

                ' Each finished record is appended to its weekday's buffer, grouping records by
                ' day before sending.
                strDayDetail(CDate(row("DateCol").ToString).DayOfWeek) += strRecord.ToString
            End If
        Next

        'Total records for period
        strRecord = New StringBuilder()
        ' Only slots 1–5 (Monday to Friday) are sent, each padded to 1240 characters, so the
        ' payload is at least 6200 characters; Sunday and Saturday records are built but not
        ' included.
        For x As Integer = 1 To 5
            If EntryPoint._MySocketProxy.ServerDataType <> "QDBI" Then
                strRecord.Append(strDayDetail(x).PadRight(1240, " "))
            Else
                strRecord.Append(strDayDetail(x).PadRight(1240, " "))
            End If
        Next

        Dim tmpString As String = strRecord.ToString

        ' The save reply carries only a status, so records are not cached, unlike
        ' GetCrossReference.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        _IsSearching = True

        ' Both notifications go to the same handler, which detaches them itself on status "03" or
        ' "04".
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveAssignmentData
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveAssignmentData
        ' Removing before adding keeps HandleTimeout attached once, however many requests this
        ' form has sent.
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' Sends the Monday–Friday payload with command codes "02"/"02"/"02".
        EntryPoint._MySocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "02", "02", "02", "Y", strRecord.ToString()))

        ' Pumps the message loop so callbacks can run; the loop ends only when a handler clears
        ' _IsSearching, and user input can be processed meanwhile.
        Do While _IsSearching = True
            Application.DoEvents()
        Loop
        Do While _IsProcessing = True
            Application.DoEvents()
        Loop
        ' True only when the server answered "03"; a "04" reply returns False.
        Return booServerReturn

    End Function

    ''' <summary>
    ''' Process Save Teacher Assignment Data
    ''' </summary>
    Public Sub ProcessSaveAssignmentData(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

        ' "01" and "02" are ignored and leave the caller waiting; "03" marks success and "04"
        ' failure, and both release the wait loops.
        Select Case MH.strStatus
            Case "01"
                'Search succeeded
            Case "02"
                'Search failed
            Case "03"
                'Entry Sent OK to Server.
                booServerReturn = True
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveAssignmentData
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveAssignmentData
                ' Clearing both flags is what lets SaveAssignmentDataSecond leave its DoEvents
                ' loops.
                _IsProcessing = False
                _IsSearching = False
            Case "04"
                'Ref data invalid
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveAssignmentData
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveAssignmentData
                _IsProcessing = False
                _IsSearching = False
            Case Else

        End Select


    End Sub

#End Region

#Region "Get Assignment Data By Name"
    ''' <summary>
    ''' This function executes the query and retrieves assignment data based on a given name.
    ''' </summary>
    ''' <param name="Name">Search value</param>
    Public Function GetAssignmentDataName(ByVal Name As String) As String

        Dim districtname As String = ""
        ' A fresh instance means a search that returns no "02" data leaves an empty result instead
        ' of the previous employee.
        reademployeebyname = New TELTANORSystem.Databases.PERPAY.STT_D_ASSIGNMENT

        ' The search value is sent unchanged as the command payload.
        districtname = Name

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        _IsSearching = True
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNameData
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessNameData
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")


        ' Command codes "10"/"03"/"00" request assignment data by name.
        EntryPoint._MySocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "10", "03", "00", "Y", districtname))

        Do While _IsSearching = True
            Application.DoEvents()
        Loop
        Do While _IsProcessing = True
            Application.DoEvents()
        Loop
        ' Always returns an empty string; callers read the result from reademployeebyname, filled
        ' by ProcessNameData.
        Return ""

    End Function

    ''' <summary>
    ''' Process name data
    ''' </summary>
    ''' 
    Public Sub ProcessNameData(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

        ' Here "02" carries data, unlike the save handler; each "02" message replaces
        ' reademployeebyname, so only the last one is kept.
        Select Case MH.strStatus
            Case "01"
            Case "02"
                Dim employee As New TELTANORSystem.Databases.PERPAY.STT_D_ASSIGNMENT
                ' FromString is given the server data type along with the raw text.
                reademployeebyname = employee.FromString(strInfo, EntryPoint._MySocketProxy.ServerDataType)
            Case "03"
                'Entry Sent OK to Server.
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNameData
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessNameData
                _IsProcessing = False
                _IsSearching = False
            ' "04" ends the wait like "03"; reademployeebyname keeps whatever was parsed so far.
            Case "04"
                'Ref data invalid
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNameData
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessNameData
                _IsProcessing = False
                _IsSearching = False
            Case Else

        End Select

    End Sub
#End Region

    Public Function GetAllCrossReference(Optional ByVal District As String = "") As String

        ' Disabling the form blocks user input during the six requests, since each one pumps
        ' DoEvents while it waits.
        Me.Enabled = False

        ' The first call clears dtCrossReference and every call copies its results, so
        ' dtCrossReference ends up holding all six types; type codes carry a trailing space to
        ' fill four characters, and booCheckMFFlag stays False, so no placeholder rows are added.
        GetCrossReference("MAR ", cboDistricts.SelectedItem.ToString.PadLeft(3, "0"), , , , True, True)
        GetCrossReference("MET ", cboDistricts.SelectedItem.ToString.PadLeft(3, "0"), , , , False, True)
        GetCrossReference("MLA ", cboDistricts.SelectedItem.ToString.PadLeft(3, "0"), , , , False, True)
        GetCrossReference("MJB ", cboDistricts.SelectedItem.ToString.PadLeft(3, "0"), , , , False, True)
        GetCrossReference("LOC ", cboDistricts.SelectedItem.ToString.PadLeft(3, "0"), , , , False, True)
        GetCrossReference("CAL ", cboDistricts.SelectedItem.ToString.PadLeft(3, "0"), , , , False, True)

        Me.Enabled = True

        Return ""

    End Function
    ''' <summary>
    ''' Builds a search key, fetches the matching cross-reference records into dtCrossReferenceDisp
    ''' via ProcessCrossRef, and can append them to dtCrossReference.
    ''' </summary>
    Public Function GetCrossReference(ByVal strType As String,
                    Optional ByVal District As String = "",
                    Optional ByVal strQCCCode As String = "",
                    Optional ByVal strSCSCode As String = "",
                    Optional ByVal strStatus As String = "",
                    Optional ByVal booClearDT As Boolean = False,
                    Optional ByVal booCopyDT As Boolean = False,
                    Optional ByVal booCheckMFFlag As Boolean = False) As String

        Dim SearchString As String = ""

        ' Kept in a form field because ProcessCrossRef runs as an event handler and cannot receive
        ' this argument.
        booCheckMF = booCheckMFFlag
        'Check that the metadata is available.
        If _booMetaDataSetup = False Then SetupMetaData() : _booMetaDataSetup = True

        ' dtCrossReference is cleared only on request, so repeated calls can accumulate, while
        ' dtCrossReferenceDisp always holds just this call's results.
        If booClearDT = True Then
            dtCrossReference.Rows.Clear()
        End If
        dtCrossReferenceDisp.Rows.Clear()

        ' Defaults to the user's district and is overridden by District; both are padded to three
        ' digits, so "5" becomes "005".
        SearchString = TELTANORClass.UserDiNo.PadLeft(3, "0")
        If District <> "" Then SearchString = District.PadLeft(3, "0")

        ' Key layout: 3-char district, the type as given, code padded to 4, SCS code padded to 16,
        ' then status; with empty optional values "005MAR " becomes 27 characters.
        SearchString &= strType
        SearchString &= strQCCCode.PadRight(4, " ")
        SearchString &= strSCSCode.PadRight(16, " ")
        SearchString &= strStatus

        ' Caching collects every reply block in _SocketCallBack.Records, which ProcessCrossRef
        ' reads once the server reports "03".
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsSearching = True

        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessCrossRef
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCrossRef
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        'Send Command to get record from table based on SCS code
        EntryPoint._MySocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "01", "00", "Y", SearchString))

        ' Waits until ProcessCrossRef has parsed the records and cleared both flags, so the copy
        ' below sees complete results.
        Do While _IsSearching = True
            Application.DoEvents()
        Loop

        Do While _IsProcessing = True
            Application.DoEvents()
        Loop
        ' ImportRow keeps each row's Added state; AcceptChanges then marks the copies Unchanged,
        ' so later edits are tracked from this point.
        If booCopyDT = True Then
            For Each row As DataRow In dtCrossReferenceDisp.Rows
                dtCrossReference.ImportRow(row)
            Next
            dtCrossReference.AcceptChanges()
        End If


        Return ""

    End Function
    Public Sub ProcessCrossRef(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

        Dim arrStrings() As String
        Dim dRow As DataRow

        ' "01" and "02" are ignored while replies are still cached; "03" goes on to parse the
        ' records, and "04" releases the wait with no rows.
        Select Case MH.strStatus
            Case "01"
                Exit Sub
            Case "02"
                Exit Sub
            Case "03"
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessCrossRef
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCrossRef
            Case "04"
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessCrossRef
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCrossRef
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
        End Select

        ' A Nothing first element means no records arrived, so the wait is released with
        ' dtCrossReferenceDisp left empty.
        arrStrings = EntryPoint._SocketCallBack.Records
        If arrStrings(0) Is Nothing Then
            _IsProcessing = False
            _IsSearching = False
            Exit Sub
        End If
        ' Each record is read by 1-based position: type 4–7, code 8–15, SCS code 16–31, export
        ' date 32–39 and time 40–47, status 48, audit ID 49–56, audit date 57–64 and time 65–72;
        ' characters 1–3 are not read.
        Dim records As String() = SplitRecords(arrStrings, MH.strRec_Size)
        For Each rec As String In records
            dRow = dtCrossReferenceDisp.NewRow()
            dRow("Type") = Mid(rec, 4, 4)
            ' The code is kept bare, as the code lists hold it (saves pad it to 8 again).
            dRow("TELTANORCode") = Trim(Mid(rec, 8, 8))

            ' When requested, a code missing from its lookup table is replaced by the placeholder
            ' value CheckMFExists adds.
            If booCheckMF = True Then
                dRow("TELTANORCode") = CheckMFExists(dRow("Type").ToString, dRow("TELTANORCode").ToString)
            End If

            dRow("SCScode") = Mid(rec, 16, 16)
            ' The export date is stored only if it is non-blank and numerically non-zero; text
            ' CInt cannot convert is swallowed and leaves the column at its default.
            Try
                If Trim(Mid(rec, 32, 8)) <> "" Then
                    If CInt(Mid(rec, 32, 8)) <> 0 Then
                        dRow("ExportDate") = Mid(rec, 32, 8)
                    End If
                End If
            Catch ex As Exception
            End Try
            ' A zero, blank or non-numeric export time becomes an empty string, since CInt throws
            ' on blank or non-numeric text.
            Try
                If CInt(Mid(rec, 40, 8)) <> 0 Then
                    dRow("ExportTime") = FormatTimeString(Mid(rec, 40, 8))
                Else
                    dRow("ExportTime") = ""
                End If
            Catch ex As Exception
                dRow("ExportTime") = ""
            End Try
            dRow("Status") = Mid(rec, 48, 1)
            dRow("AuditID") = Mid(rec, 49, 8)
            Try
                ' If the audit date cannot be converted, the column keeps its default.
                dRow("AuditDate") = getDateFromCCYYMMDDString(Mid(rec, 57, 8))
            Catch ex As Exception
            End Try
            ' Audit time follows the same zero, blank or non-numeric rule as export time.
            Try
                If CInt(Mid(rec, 65, 8)) <> 0 Then
                    dRow("AuditTime") = FormatTimeString(Mid(rec, 65, 8))
                Else
                    dRow("AuditTime") = ""
                End If
            Catch ex As Exception
                dRow("AuditTime") = ""
            End Try
            ' Freshly loaded rows start marked as unchanged ("N").
            dRow("RecordChanged") = "N"

            dtCrossReferenceDisp.Rows.Add(dRow)
        Next
        ' Flags are cleared only after every row is added, which is what lets GetCrossReference
        ' safely copy the rows.
        _IsProcessing = False
        _IsSearching = False

    End Sub
    ''' <summary>
    ''' Returns the code unchanged if it exists in the lookup table for its type, or the Value of a
    ''' newly added placeholder row if it does not; an unlisted type, or a failed insert, returns
    ''' the input unchanged.
    ''' </summary>
    Private Function CheckMFExists(ByVal strType As String, ByVal strSearchValue As String) As String
        Dim dRow As DataRow
        ' Single quotes are doubled so the code can sit inside a quoted DataTable.Select filter;
        ' the filter uses the trimmed code.
        Dim SearchString As String = "Value = '" & strSearchValue.Trim.Replace("'", "''") & "'"
        ' Default result, kept when the code is found or the type matches no case.
        CheckMFExists = strSearchValue

        Select Case strType
            Case "MAR "
                With dtAbsenceReason
                    If .Select(SearchString).Length = 0 Then
                        Try
                            dRow = .NewRow()
                            ' Placeholder Value is the code plus "XXXX": a missing "AB" is added
                            ' as "ABXXXX" with description "AB - Not on File".
                            dRow("Value") = strSearchValue & "XXXX"
                            dRow("Description") = strSearchValue & " - Not on File"
                            dRow("DescCode") = strSearchValue & " - Not on File"
                            .Rows.Add(dRow)
                            ' The return value changes only after Rows.Add succeeds; an exception
                            ' while adding leaves the original code.
                            CheckMFExists = dRow("Value").ToString
                        Catch ex As Exception

                        End Try
                    End If
                End With

            Case "MET "
                With dtEthnicType
                    If .Select(SearchString).Length = 0 Then
                        Try
                            dRow = .NewRow()
                            dRow("Value") = strSearchValue & "XXXX"
                            dRow("Description") = strSearchValue & " - Not on File"
                            dRow("DescCode") = strSearchValue & " - Not on File"
                            .Rows.Add(dRow)
                            CheckMFExists = dRow("Value").ToString
                        Catch ex As Exception

                        End Try
                    End If
                End With

            Case "MLA "
                With dtLanguage
                    If .Select(SearchString).Length = 0 Then
                        Try
                            dRow = .NewRow()
                            dRow("Value") = strSearchValue & "XXXX"
                            dRow("Description") = strSearchValue & " - Not on File"
                            dRow("DescCode") = strSearchValue & " - Not on File"
                            .Rows.Add(dRow)
                            CheckMFExists = dRow("Value").ToString
                        Catch ex As Exception

                        End Try
                    End If
                End With

            Case "MJB "
                With dtJobCode
                    If .Select(SearchString).Length = 0 Then
                        Try
                            dRow = .NewRow()
                            dRow("Value") = strSearchValue & "XXXX"
                            dRow("Description") = strSearchValue & " - Not on File"
                            dRow("DescCode") = strSearchValue & " - Not on File"
                            .Rows.Add(dRow)
                            CheckMFExists = dRow("Value").ToString
                        Catch ex As Exception

                        End Try
                    End If
                End With

            Case "LOC "
                With dtLocationsSelect
                    If .Select(SearchString).Length = 0 Then
                        Try
                            dRow = .NewRow()
                            dRow("Value") = strSearchValue & "XXXX"
                            dRow("Description") = strSearchValue & " - Not on File"
                            dRow("DescCode") = strSearchValue & " - Not on File"
                            .Rows.Add(dRow)
                            CheckMFExists = dRow("Value").ToString
                        Catch ex As Exception

                        End Try
                    End If
                End With

            Case "CAL "
                With dtWorkCalendar
                    If .Select(SearchString).Length = 0 Then
                        Try
                            dRow = .NewRow()
                            dRow("Value") = strSearchValue & "XXXX"
                            dRow("Description") = strSearchValue & " - Not on File"
                            ' Calendar placeholders put the code in parentheses after the text in
                            ' DescCode, e.g. "Not on File (AB)", unlike the other five tables.
                            dRow("DescCode") = "Not on File (" & strSearchValue & ")"
                            .Rows.Add(dRow)
                            CheckMFExists = dRow("Value").ToString
                        Catch ex As Exception

                        End Try
                    End If
                End With
        End Select

    End Function

End Class
