Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.DAL.ICODES

Partial Public Class Employee
    Inherits Person

#Region "Structures specific to this class"

#Region "Structures specific to this class"
#End Region

#End Region

#Region "Methods called by this class that are NOT defined in this class"
''' <summary>
''' Sends the duplicate check as command 11, option 03, then blocks in a DoEvents loop until
''' _IsSearching is cleared. The outcome comes back through shared fields that
''' ValidateEmployeeForAddProcessCommand fills, or that stay at their defaults when HandleTimeout
''' ends the wait. Because those fields and _SocketCallBack are shared by the whole class, each call
''' overwrites whatever an earlier request left in them.
''' </summary>
Friend Shared Function ValidateEmployeeForAdd(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As EMPLOYEE_DUPLICATE_CHECK_BUFFER, ByRef opErrInfo As String) As Boolean
    ' The buffer's ToString output is the whole data payload of the command, so its text layout is
    ' what the server receives.
    Dim EmployeeSearchBuffer As String = parms.ToString

    ' The reply handler reads only the header status and strInfo, never _SocketCallBack.Records,
    ' so no records need to be kept for this request.
    _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    ' Clears rows left over from any earlier request on the shared callback before this one
    ' starts.
    _SocketCallBack.ResetRecords()
    _SocketCallBack.SuppressStatus = False

    ' Both handlers are attached before the command is sent, so a reply or a timeout that arrives
    ' while SendCommand is still running is not missed.
    AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ValidateEmployeeForAddProcessCommand
    AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

    ' The result starts False, so a timeout, or a wait that ends without status 02, 03 or 04,
    ' reports the check as failed with no error text.
    _IsSearching = True
    _ValidateEmployeeForAddResult = False
    _ValidateEmployeeForAddErrInfo = Nothing
    SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
    SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "11", "03", "00", "N", EmployeeSearchBuffer))

    ' The loop pumps window messages so socket events can run. It ends only when the process
    ' handler sees status 02, 03 or 04 for 11/03, or when HandleTimeout clears _IsSearching. A
    ' reply with any other status keeps the wait going.
    While _IsSearching
        Application.DoEvents()
    End While

    ' HandleTimeout does not detach this handler, so this removal is what stops later 11/03
    ' replies on the shared callback from changing the result fields after the call has returned.
    Try
        RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ValidateEmployeeForAddProcessCommand
    Catch ex As Exception
    End Try

    Try
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception
    End Try

    ' opErrInfo is Nothing except when the server answered with status 04, in which case it
    ' carries the server's strInfo text.
    opErrInfo = _ValidateEmployeeForAddErrInfo
    Return _ValidateEmployeeForAddResult
End Function

''' <summary>
''' Reacts only to command 11, option 03. Statuses 02 and 03 both count as a pass. For example, a
''' header of 11/03/04 with strInfo "X" gives a result of False and error text "X". Every other
''' command or status is ignored without clearing _IsSearching, which leaves the waiting loop
''' running.
''' </summary>
Private Shared Sub ValidateEmployeeForAddProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Select Case MH.strCmd
        Case "11"
            Select Case MH.strOption
                Case "03"
                    Select Case MH.strStatus
                        Case "02"
                            _ValidateEmployeeForAddResult = True
                            _IsSearching = False
                        Case "03"
                            _ValidateEmployeeForAddResult = True
                            _IsSearching = False
                        Case "04" ' Error in search command information
                            _ValidateEmployeeForAddResult = False
                            _ValidateEmployeeForAddErrInfo = strInfo
                            _IsSearching = False
                    End Select
            End Select
        ' Replies to other commands on the shared callback pass through untouched, since other
        ' handlers may be attached for them.
        Case Else
    End Select
End Sub
#End Region

#Region "Declarations (events, variables, ...)"

#Region "Declarations (events, variables, ...)"

#End Region

#End Region

#Region "States saved during operations"
#End Region

#Region "Properties"
#End Region

#Region "Methods"
''' <summary>
''' Creates an employee object from an EMP_DATA structure
''' </summary>
Friend Shared Function FromStructure(ByVal [struct] As EMP_DATA) As Employee
    ' District and SSN go only through the constructor, so the With block below does not set them;
    ' ToStructure copies both back explicitly.
    Dim emp As New Employee([struct].District, [struct].SSN)
    With [struct]
        'Person properties
        emp.FirstName = .FName
        emp.MiddleName = .MName
        emp.MiddleInitial = .MName
        emp.LastName = .LName
        emp.BargainingUnit = .BargainingUnit
        emp.EmployeeType = .EmpType
        emp.ExternalRefNumber = .ExtRef
        emp.Filler = .Filler
        emp.Gender = .Gender

        'Employee properties
        emp.HFirstName = .HFName
        emp.HMiddleName = .HMName
        emp.HLastName = .HLName
        emp.LeaveGroup = .LeaveGroup
        emp.PreferredName = .PName
        emp.ReportCode = .ReportCode
        emp.RFU = .RFU
        emp.TerminationDate = .TermDate
        emp.TerminationFlag = .TermFlag
        emp.TerminationReason = .TermReason
        emp.WorkLocation = .WorkLocation
        emp.WorkPhone = .WorkPhone
        ' The struct and the object use different names for the pay and rehire flags; ToStructure
        ' uses the same pairings, so a round trip keeps each flag in its own field.
        emp.OKtoPay = .OKToPayFlag
        emp.ElligibleForRehire = .OKToRehireFlag
        emp.SEIDFlag = .SEIDFlag
        emp.SEID = .SEID
    End With
    Return emp
End Function

''' <summary>
''' Creates an EMP_DATA structure from an Employee object
''' </summary>
Friend Shared Function ToStructure(ByVal emp As Employee) As EMP_DATA
    ' Field-by-field inverse of FromStructure. MiddleInitial has no field of its own here, so only
    ' MiddleName reaches MName.
    Dim [struct] As New EMP_DATA
    With [struct]
        .BargainingUnit = emp.BargainingUnit
        .District = emp.District
        .EmpType = emp.EmployeeType
        .ExtRef = emp.ExternalRefNumber
        .Filler = emp.Filler
        .FName = emp.FirstName
        .Gender = emp.Gender
        .HFName = emp.HFirstName
        .HLName = emp.HLastName
        .HMName = emp.HMiddleName
        .LeaveGroup = emp.LeaveGroup
        .LName = emp.LastName
        .MName = emp.MiddleName
        .PName = emp.PreferredName
        .ReportCode = emp.ReportCode
        .RFU = emp.RFU
        .SSN = emp.SSN
        .TermDate = emp.TerminationDate
        .TermFlag = emp.TerminationFlag
        .TermReason = emp.TerminationReason
        .WorkLocation = emp.WorkLocation
        .WorkPhone = emp.WorkPhone
        .OKToRehireFlag = emp.ElligibleForRehire
        .OKToPayFlag = emp.OKtoPay
        .SEIDFlag = emp.SEIDFlag
        .SEID = emp.SEID
    End With
    Return [struct]
End Function

''' <summary>
''' Writes one employee with the shared binary formatter to TELTANORPathDataQCCUser\Data\ under the
''' name DI0SSNKey plus ".emp". Returns False for a null employee, a null SSN, a failed file create
''' or a failed serialize, and True otherwise. The folder is recomputed on every call, so a change
''' to the global path is picked up the next time.
''' </summary>
Public Shared Function SerializeEmployee(ByVal oneEmployee As Employee) As Boolean
    If oneEmployee Is Nothing Then
        Return False ' Do not serialize null employee objects
    ElseIf oneEmployee.SSN Is Nothing Then
        Return False
    Else
        Dim fs As FileStream = Nothing
        Try
            _SerializationFolder = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
            ' File.Create replaces an existing file of the same name, so serializing the same
            ' employee again overwrites the earlier copy. A missing Data folder makes File.Create
            ' throw, which returns False here.
            fs = File.Create(_SerializationFolder & oneEmployee.DI0SSNKey & ".emp")
        Catch e As Exception
            Return False
        End Try
        Try
            ' The Finally block closes the stream whether serialization succeeds or throws.
            _BFormatter.Serialize(fs, oneEmployee)
        Catch se As Exception
            Return False
        Finally
            fs.Close()
        End Try
        Return True
    End If
End Function

''' <summary>
''' Serializes each non-null element and ignores the result of each single write. The return value
''' only reports whether any element was Nothing. For example, {a, Nothing, b} writes a and b and
''' returns False, while an empty array returns True.
''' </summary>
Public Shared Function SerializeEmployee(ByVal anArrayofEmployees As Employee()) As Boolean
    If anArrayofEmployees Is Nothing Then
        Return False ' Do not serialize null employee objects
    Else
        Dim bSomeNulls As Boolean = False ' Assume no nulls
        For Each oneEmployee As Employee In anArrayofEmployees
            If oneEmployee Is Nothing Then
                bSomeNulls = True
            Else
                SerializeEmployee(oneEmployee)
            End If
        Next
        Return Not bSomeNulls
    End If
End Function

''' <summary>
''' Builds the file name from dist, a literal "0" and empSSN. For example, dist "12" and SSN
''' "123456789" read 120123456789.emp from the Data folder. Returns Nothing when the file is absent,
''' cannot be opened, or does not deserialize.
''' </summary>
Public Shared Function DeserializeEmployee(ByVal dist As String, ByVal empSSN As String) As Employee
    Dim searchKey As String = dist & "0" & empSSN
    _SerializationFolder = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
    Dim sourceFile As String = _SerializationFolder & searchKey & ".emp"
    Dim fs As FileStream = Nothing
    Dim oneEmployee As Employee = Nothing
    If File.Exists(sourceFile) Then
        Try
            fs = New FileStream(sourceFile, FileMode.Open)
        Catch e As Exception
            Return Nothing
        End Try
        Try
            ' With Option Strict Off, the Object returned by Deserialize is converted to Employee
            ' at run time inside the Try, so a file holding some other type is caught and yields
            ' Nothing.
            oneEmployee = _BFormatter.Deserialize(fs)
        Catch se As Exception
            oneEmployee = Nothing
        Finally
            fs.Close()
        End Try
    Else
        Return Nothing
    End If
    Return oneEmployee
End Function

''' <summary>
''' Returns an array as long as empSSNs, with Nothing wherever no file could be read. dist is
''' indexed at the same position, so it must have at least as many elements as empSSNs. An empty
''' empSSNs array gives an empty result, because UBound returns -1.
''' </summary>
Public Shared Function DeserializeEmployee(ByVal dist() As String, ByVal empSSNs() As String) As Employee()
    Dim arrofEmployee() As Employee = Nothing
    If empSSNs Is Nothing Then
        Return Nothing  ' Cannot guarantee state of structure
    Else
        ReDim arrofEmployee(UBound(empSSNs))
        Dim pos As Integer = 0
        For Each anEmpSSN As String In empSSNs
            arrofEmployee(pos) = DeserializeEmployee(dist(pos), anEmpSSN)
            pos += 1
        Next
        Return arrofEmployee
    End If
End Function

''' <summary>
''' Uses the same dist &amp; "0" &amp; SSN naming as DeserializeEmployee. File.Delete does nothing
''' when the file is absent, and other failures, such as a missing folder or a locked file, are
''' swallowed.
''' </summary>
Public Shared Sub DeleteEmployeeSerialization(ByVal dist As String, ByVal empSSN As String)
    If empSSN Is Nothing Then
        Exit Sub  ' Do not delete null employee objects
    Else
        Dim searchKey As String = dist & "0" & empSSN
        Try
            _SerializationFolder = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
            System.IO.File.Delete(_SerializationFolder & searchKey & ".emp")
        Catch e As Exception
        End Try
    End If
End Sub

Public Shared Sub DeleteEmployeeSerialization(ByVal dist() As String, ByVal empSSNs() As String)
    If empSSNs Is Nothing Then
        Exit Sub  ' Do not delete null employee objects
    Else
        Dim pos As Integer = 0
        ' Null SSNs are skipped, but pos still advances for them, so dist(pos) stays paired with
        ' the matching SSN.
        For Each anEmpSSN As String In empSSNs
            If anEmpSSN Is Nothing Then

            Else
                DeleteEmployeeSerialization(dist(pos), anEmpSSN)
            End If
            pos += 1
        Next
    End If
End Sub

''' <summary>
''' Removes every .emp file directly in the Data folder, because GetFiles without a search option
''' does not look in subfolders. The first exception, such as a missing folder or a locked file,
''' ends the whole loop silently and leaves the remaining files in place.
''' </summary>
Public Shared Sub DeleteAllEmployeeSerialization()
    Try
        _SerializationFolder = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
        Dim folderInfo As New DirectoryInfo(_SerializationFolder)
        Dim fileInfo As FileInfo() = folderInfo.GetFiles()
        For Each theFile As FileInfo In fileInfo
            ' The case-insensitive match also removes ".EMP" files, while a name such as x.emp.bak
            ' has the extension ".bak" and is kept.
            If String.Equals(theFile.Extension, ".emp", StringComparison.OrdinalIgnoreCase) Then theFile.Delete()
        Next
    Catch ex As Exception
    End Try
End Sub

''' <summary>
''' Sends command 04, option 51 with the key and waits in a DoEvents loop until
''' ProcessGetEmployeeNameHistory or HandleTimeout clears _IsProcessing. It returns whatever
''' _GetEmployeeNameHistoryResult holds when the wait ends.
''' </summary>
Public Shared Function GetEmployeeNameHistory(ByRef SearchSocket As TELTANORSocketProxy, ByVal key As String) As EMPLOYEE_NAME_HISTORY()

    Dim searchKey As String = key
    ' CACHE_RECORDS makes the callback collect the reply rows, which the handler then reads from
    ' _SocketCallBack.Records.
    _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    _SocketCallBack.ResetRecords()
    _SocketCallBack.SuppressStatus = False

    _mainForm.DisplayStatus("Registering Callback Delegate..")
    If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
    AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
    AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

    ' The socket is kept in a shared field, so the most recent request determines which socket
    ' _SearchSocket refers to.
    _SearchSocket = SearchSocket
    _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
    Dim empNameHistCommand As New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "51", "00", "N", _
                                                          searchKey)
    ' Set before sending so the wait loop below cannot finish before a reply or timeout has
    ' cleared it.
    _IsProcessing = True
    With _SearchSocket
        .CommandInfo = empNameHistCommand
        .SendCommand(.TaskInfo, .CommandInfo)
    End With

    If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
    _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")

    While _IsProcessing
        Application.DoEvents()
    End While

    ' HandleTimeout detaches only the timeout handler and the search and list handlers, so after a
    ' timeout this is where ProcessGetEmployeeNameHistory is removed.
    Try
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception
    End Try

    _mainForm.DisplayStatus(Nothing)
    Return _GetEmployeeNameHistoryResult
End Function

''' <summary>
''' Handles only command 04, option 51. Status 03 parses the cached rows, and status 04 means
''' nothing was found. Any status under 04/51 ends the wait, and every status other than a 03 that
''' has rows leaves the result as Nothing.
''' </summary>
Private Shared Sub ProcessGetEmployeeNameHistory(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim Records() As String = Nothing
    Dim recsFound As Boolean = False
    Select Case MH.strCmd
        Case "04"
            Select Case MH.strOption
                Case "51"
                    Select Case MH.strStatus
                        Case "03"
                            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
                            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                            Records = _SocketCallBack.Records
                            ' A Nothing in the first slot means the callback collected no rows for
                            ' this reply.
                            If Records(LBound(Records)) Is Nothing Then
                                _mainForm.DisplayStatus("No Emp History records found")
                                If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "No Emp History records found", 55, True, False, 0)
                                recsFound = False
                                ReDim _DEmpNameHist(0)
                            Else
                                _mainForm.DisplayStatus("Emp History records received")
                                If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Emp History records received", 55, True, False, 0)
                                recsFound = True
                                ' The fixed size of the name history data depends on the server
                                ' data type, so it is asked for rather than hard-coded.
                                Dim RecSize As Integer = D_EMP_NAME_HIST.GetSize(_MySocketProxy.ServerDataType)
                                ' The cached rows are cut into separate record strings by
                                ' SplitRecords, using the 163 passed here, and the history array
                                ' is sized to match.
                                Dim SeparatedRecs() As String = SplitRecords(Records, 163)
                                ReDim _DEmpNameHist(UBound(SeparatedRecs))

                                Dim position As Integer = 0
                                For Each rec As String In SeparatedRecs
                                    _DEmpNameHist(position) = New D_EMP_NAME_HIST(Nothing)
                                    ' Each record is laid out as RecSize characters of name
                                    ' history data, 9 characters of record number, then the RFU
                                    ' field. If RecSize were R, RECNO would be [R, R+9) and RFU
                                    ' would be [R+9, R+29) for MPE or [R+9, R+15) otherwise.
                                    ' FromString returns a new instance that replaces the
                                    ' placeholder. A record shorter than this layout makes
                                    ' Substring throw.
                                    _DEmpNameHist(position) = _DEmpNameHist(position).FromString(SeparatedRecs(position).Substring(0, RecSize), _MySocketProxy.ServerDataType)
                                    ' Cleared first because Dictionary.Add throws on a duplicate
                                    ' key, and FromString may already have put entries in
                                    ' ExtraData.
                                    CType(_DEmpNameHist(position).ExtraData, Dictionary(Of String, Object)).Clear()
                                    CType(_DEmpNameHist(position).ExtraData, Dictionary(Of String, Object)).Add("RECNO", SeparatedRecs(position).Substring(RecSize, 9))
                                    If _MySocketProxy.ServerDataType.Trim = "MPE" Then
                                        CType(_DEmpNameHist(position).ExtraData, Dictionary(Of String, Object)).Add("RFU", SeparatedRecs(position).Substring(RecSize + 9, 20))
                                    Else
                                        CType(_DEmpNameHist(position).ExtraData, Dictionary(Of String, Object)).Add("RFU", SeparatedRecs(position).Substring(RecSize + 9, 6))
                                    End If
                                    position += 1
                                Next
                            End If
                        Case "04" ' Error in search command information
                            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
                            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                            _mainForm.DisplayStatus("No Emp History records found")
                            If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "No Emp History records found", 55, True, False, 0)
                            recsFound = False
                            ReDim _DEmpNameHist(0)
                    End Select
                    ' Copies each parsed record into the public result structure, keeping the same
                    ' order and length, with RECNO and RFU read back from ExtraData as strings.
                    If recsFound Then
                        Dim ctr As Integer = 0
                        If _DEmpNameHist IsNot Nothing Then
                            ReDim _GetEmployeeNameHistoryResult(UBound(_DEmpNameHist))
                            For Each nameHistoryData As D_EMP_NAME_HIST In _DEmpNameHist
                                With _GetEmployeeNameHistoryResult(ctr)
                                    .LastName = nameHistoryData.LastName
                                    .FirstName = nameHistoryData.FirstName
                                    .MidInit = nameHistoryData.MidInit
                                    .Type = nameHistoryData.NameType
                                    .LastUsed = nameHistoryData.DateLastUsed
                                    .Comment = nameHistoryData.Comment
                                    .Source = nameHistoryData.Source
                                    .AuditID = nameHistoryData.AuditId
                                    .AuditDate = nameHistoryData.AuditDate
                                    .AuditTime = nameHistoryData.AuditTime
                                    .RecordNumber = CStr(CType(nameHistoryData.ExtraData, Dictionary(Of String, Object)).Item("RECNO"))
                                    .RFU = CStr(CType(nameHistoryData.ExtraData, Dictionary(Of String, Object)).Item("RFU"))
                                End With
                                ctr += 1
                            Next
                        End If
                    Else
                        ' Reached for status 04 and for any status other than 03, so those replies
                        ' return Nothing instead of an empty array.
                        _GetEmployeeNameHistoryResult = Nothing
                    End If
                    ' Clearing the flag here, after the inner Select, ends the caller's wait for
                    ' every status under 04/51, not only for 03 and 04.
                    _IsProcessing = False
            End Select
        Case Else
    End Select
End Sub

''' <summary>
''' The key is trimmed, then must be exactly 12 characters and pass IsNumeric. For example, "
''' 123456789012 " is accepted, while "12345678901A" shows a warning and returns Nothing without
''' contacting the server. Otherwise the method follows the same register, send, wait and detach
''' sequence as GetEmployeeNameHistory, using command 12, option 02.
''' </summary>
Public Shared Function GetEmployeeKeyComments(ByRef SearchSocket As TELTANORSocketProxy, ByVal key As String) As String
    key = Trim(key)
    If String.IsNullOrEmpty(key) OrElse key.Length <> 12 OrElse Not IsNumeric(key) Then
        MessageBox.Show("Caller: " & New StackFrame().GetMethod().Name() & vbCrLf & _
                        "Cannot get employee comments because the search key " & key & " is mal-formed", _
                        "Employee.GetEmployeeKeyComments()", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
        Return Nothing
    End If
    Dim searchKey As String = key
    ' Records are cached because the comment text is read from the first collected row.
    _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    _SocketCallBack.ResetRecords()
    _SocketCallBack.SuppressStatus = False

    _mainForm.DisplayStatus("Registering Callback Delegate..")
    If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
    AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
    AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

    _SearchSocket = SearchSocket
    _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
    Dim keyCommentsCommand As New ServerCommandInfo(_SearchSocket.TaskInfo, "12", "02", "00", "N", _
                                                          searchKey)
    _IsProcessing = True
    With _SearchSocket
        .CommandInfo = keyCommentsCommand
        .SendCommand(.TaskInfo, .CommandInfo)
    End With

    If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
    _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")

    ' Ends when ProcessGetEmployeeKeyComments handles any 12/02 reply or when HandleTimeout clears
    ' _IsProcessing.
    While _IsProcessing
        Application.DoEvents()
    End While

    ' HandleTimeout does not detach ProcessGetEmployeeKeyComments, so this removal is needed after
    ' a timeout.
    Try
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception
    End Try

    _mainForm.DisplayStatus(Nothing)
    Return _GetEmployeeKeyCommentsResult
End Function

''' <summary>
''' Handles only command 12, option 02. For status 03, the first cached row is the whole result, and
''' any further rows are ignored. Status 04 or an empty reply gives Nothing. Any other 12/02 status
''' ends the wait but leaves _GetEmployeeKeyCommentsResult as it was.
''' </summary>
Private Shared Sub ProcessGetEmployeeKeyComments(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim Records() As String = Nothing
    Select Case MH.strCmd
        Case "12"
            Select Case MH.strOption
                Case "02"
                    Select Case MH.strStatus
                        Case "03"
                            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
                            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                            Records = _SocketCallBack.Records
                            If Records(LBound(Records)) Is Nothing Then
                                _mainForm.DisplayStatus("No Key comments found")
                                If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "No Key comments found", 55, True, False, 0)
                                _GetEmployeeKeyCommentsResult = Nothing
                            Else
                                _mainForm.DisplayStatus("Key comments received")
                                If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Key comments received", 55, True, False, 0)
                                _GetEmployeeKeyCommentsResult = Records(LBound(Records))
                            End If
                        Case "04" ' Error in search command information
                            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
                            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                            _mainForm.DisplayStatus("No Key comments found")
                            If Not SuppressProgressForEmpData Then TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "No Key comments found", 55, True, False, 0)
                            _GetEmployeeKeyCommentsResult = Nothing
                    End Select
                    _IsProcessing = False
            End Select
        Case Else
    End Select
End Sub

''' <summary>
''' Shows dlgGetNextEmployee and returns its CurrEmployee only when the dialog's result is OK. A
''' cancelled dialog or any exception returns Nothing.
''' </summary>
Shared Function GetEmployeeByID(ByVal sender As Object, ByVal e As System.EventArgs) As Employee
    Dim emp As Employee = Nothing
    Try
        With dlgGetNextEmployee
            .DisplayDialog(sender, e)
            Try
                .txtID.Focus()
            Catch ex As Exception
            End Try
            If .DialogResult = System.Windows.Forms.DialogResult.OK Then emp = .CurrEmployee
        End With
    Catch ex As Exception
    End Try
    Return emp
End Function

''' <summary>
''' Acts as the shared timeout handler for every request in this class. It detaches the timeout
''' handler and the search and list receive handlers, while the other callers detach their own
''' handlers after their wait loops end.
''' </summary>
Private Shared Sub HandleTimeout(ByVal sender As Object)
    Try
        ' Each removal sits in its own Try, so a failure in one does not skip the rest.
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
    Catch ex As Exception

    End Try
    Try
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception
    End Try

    Try
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
    Catch ex As Exception
    End Try
    Try
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
    Catch ex As Exception
    End Try

    ' Every wait flag is cleared rather than only the active one, so whichever DoEvents loop is
    ' running ends no matter which request timed out.
    _WaitingForPerPay = False
    _WaitingForNameHist = False
    _WaitingForPPEX = False
    _WaitingForPEmerData = False
    _WaitingForHasNameHistory = False
    _IsSearching = False
    _IsProcessing = False
    _mainForm.DisplayStatus("Server timed out")
    ' Progress is closed only when it is not suppressed, which matches the condition every
    ' ShowProgress call in this class checks.
    Try
        If Not SuppressProgressForEmpData Then TELTANORGlobal.CloseProgress()
    Catch ex As Exception
    End Try
End Sub
#End Region

#Region "Event handlers"

#End Region

#Region "Delegate handlers"

#End Region

#Region "Private methods"

#End Region

#Region "Public methods"

#End Region

#Region "IComparer implemenation"

#End Region

#Region "Iclonable implementation"

#End Region

#Region "Other classes in this namespace"

#End Region

End Class
