' Sends employee queries to a server through a socket proxy and turns the cached reply records
' into arrays of fixed-length structures or an Employee. Each requesting function sets the shared
' callback object EntryPoint._SocketCallBack to cache records, attaches a matching Process handler
' plus HandleTimeout, sends a command, and then pumps the Windows message loop until the shared
' flags _IsSearching and _IsProcessing are cleared. The handler detaches itself, splits the cached
' records, parses each one and stores the array in a shared result field, which the waiting
' function then returns. Because the flags and result fields are shared, requests that overlap in
' time would read and overwrite the same state. Two helpers also convert EMP_TERM_FLAG to and from
' its one-character form.
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI.GlobalDialogs

Partial Public Class Employee
    Inherits Person
    Implements Collections.Generic.IComparer(Of Employee)
    Implements ICloneable



    ''' <summary>
    ''' Returns Nothing when the reply holds no records, because the result field is cleared before
    ''' sending and the handler leaves it untouched in that case.
    ''' </summary>
    Protected Friend Shared Function GetEmployeeList(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal theDistrict As String, ByVal theUserID As String) As EMPLOYEE_LIST()
        ' Format the command data
        Dim CmdData As New StringBuilder(60)
        'REPONSE TO <DI0DST><USER_INPUT><DELIM>
        CmdData.Append(theDistrict) 'DI0DST
        ' The user ID is trimmed and fixed to 8 characters with spaces, so district "01" and user
        ' "AB" give "01", then "AB" padded to 8, then 50 spaces: 60 characters, matching the
        ' builder's initial capacity. A longer district just grows the builder.
        CmdData.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(Trim(theUserID), 8, CChar(Space(1)), True))
        CmdData.Append(Space(50)) '<USER_INPUT>
        Dim strCmdData As String = CmdData.ToString() '<DELIM>
        ' The cache is reset before the handlers are attached, so records left from an earlier
        ' request cannot be parsed as part of this reply.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = False
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' Set before sending, so the wait loop below cannot exit before the reply arrives.
        _IsSearching = True
        ' Cleared so that a no-data reply returns Nothing instead of the previous call's list.
        _GetEmployeeListResult = Nothing
        ' TaskInfo is assigned first because the command object on the next line is built from it.
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "03", "01", "00", "N", strCmdData))
        ' Returns only after something clears _IsSearching. The handler clears it on receipt,
        ' after first raising _IsProcessing, so control passes straight into the second loop,
        ' which waits for parsing to finish.
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _GetEmployeeListResult
    End Function

    ''' <summary>
    ''' Detaches both handlers first so that one request triggers this code only once, even if the
    ''' callback fires again later.
    ''' </summary>
    Private Shared Sub ProcessGetEmployeeList(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' _IsProcessing is raised before _IsSearching drops, so the caller never sees both flags
        ' False while parsing is still pending.
        _IsProcessing = True
        _IsSearching = False
        'Handle a "no data" response
        Dim Contents() As String = EntryPoint._SocketCallBack.Records
        ' A first cached element of Nothing is treated as a no-data reply; the result stays
        ' Nothing and only the processing flag is released.
        If Contents(LBound(Contents)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        'Split the incoming records into an array
        Dim Records() As String = SplitRecords(Contents, EMPLOYEE_LIST.BUFFERSIZE)
        ' DoEvents lets the UI and other queued events run between steps of a possibly long parse.
        Application.DoEvents()
        'Re-dim the result structure
        ReDim _GetEmployeeListResult(0)
        Dim i As Integer
        'Loop thru records
        For i = LBound(Records) To UBound(Records)
            ReDim Preserve _GetEmployeeListResult(i)
            Application.DoEvents()
            _GetEmployeeListResult(i) = EMPLOYEE_LIST.FromString(Records(i))
        Next i
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Works like GetEmployeeList, but sends a list data file name, also fixed to 8 characters, in
    ''' place of the user ID, and uses a different command code. It yields EMP_DATA records, sorted.
    ''' </summary>
    Protected Friend Shared Function GetEmployeesInList(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal theDistrict As String, ByVal theListDataFile As String) As EMP_DATA()
        ' Format the command data
        Dim CmdData As New StringBuilder(60)
        'REPONSE TO <DI0DST><USER_INPUT><DELIM>
        CmdData.Append(theDistrict) 'DI0DST
        CmdData.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(Trim(theListDataFile), 8, CChar(Space(1)), True))
        CmdData.Append(Space(50)) '<USER_INPUT>
        Dim strCmdData As String = CmdData.ToString() '<DELIM>
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = False
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = True
        _GetEmployeesInListResults = Nothing
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "03", "05", "00", "N", strCmdData))
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _GetEmployeesInListResults
    End Function

    ''' <summary>
    ''' Mirrors ProcessGetEmployeeList, but parses records of EMP_BUFFER_LENGTH characters into
    ''' EMP_DATA and sorts them before releasing the caller.
    ''' </summary>
    Private Shared Sub ProcessGetEmployeesInList(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        _IsSearching = False
        'Handle a "no data" response
        Dim Contents() As String = EntryPoint._SocketCallBack.Records
        If Contents(LBound(Contents)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        'Split the incoming records into an array
        Dim Records() As String = SplitRecords(Contents, EMP_BUFFER_LENGTH)
        Application.DoEvents()
        'Re-dim the results structure
        ReDim _GetEmployeesInListResults(0)
        Dim i As Integer
        'Loop thru records
        For i = LBound(Records) To UBound(Records)
            ReDim Preserve _GetEmployeesInListResults(i)
            Application.DoEvents()
            _GetEmployeesInListResults(i) = EMP_DATA.FromString(Records(i))
        Next i
        ' Array.Sort without a comparer uses the elements' own IComparable, so the order is
        ' whatever EMP_DATA defines. The Employee IComparer is not used here.
        System.Array.Sort(_GetEmployeesInListResults)
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Shared by both Search overloads. Besides parsing, it reports progress on the main form's
    ''' status line and, unless _SuppressProgressForEmpSearch is set, in the progress display.
    ''' </summary>
    Private Shared Sub ProcessEmployeeSearch(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        _IsSearching = False
        'Handle a "no data" response
        Dim Contents() As String = EntryPoint._SocketCallBack.Records
        If Contents(LBound(Contents)) Is Nothing Then
            ' The status message is shown even when progress is suppressed; only the progress
            ' display depends on the flag.
            EntryPoint._mainForm.DisplayStatus("No records found")
            If Not _SuppressProgressForEmpSearch Then
                TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "No records found", 56, True, False, 0)
            End If
            _IsProcessing = False
            Exit Sub
        End If
        'Split the incoming records into an array
        Dim Records() As String = SplitRecords(Contents, EMP_BUFFER_LENGTH)
        Application.DoEvents()
        ' UBound + 1 is the record count for the zero-based array SplitRecords returns. Four
        ' records give "4 records received".
        EntryPoint._mainForm.DisplayStatus((UBound(Records) + 1).ToString & " records received. Starting processing..")
        If Not _SuppressProgressForEmpSearch Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, (UBound(Records) + 1).ToString & " records received. Processing records..", 56, True, False, 0)
        End If
        'Re-dim the results structure
        ReDim _SearchResults(0)
        Dim i As Integer
        'Loop thru records
        For i = LBound(Records) To UBound(Records)
            ReDim Preserve _SearchResults(i)
            Application.DoEvents()
            EntryPoint._mainForm.DisplayStatus("Processing " & (i + 1).ToString & " of " & (UBound(Records) + 1).ToString & " records")
            If Not _SuppressProgressForEmpSearch Then
                ' The third argument is the share of records done as a whole percentage. With 4
                ' records, i = 0 gives 25 and i = 3 gives 100. With 3 records, i = 0 gives
                ' CInt(33.33) = 33.
                TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Processing " & (i + 1).ToString & " of " & (UBound(Records) + 1).ToString & " records", CInt(((i + 1) / (UBound(Records) + 1)) * 100), True, False, 0)
            End If
            _SearchResults(i) = EMP_DATA.FromString(Records(i))
        Next i
        ' Sorted with EMP_DATA's own ordering before _IsProcessing is cleared, so the caller
        ' always receives the sorted array.
        System.Array.Sort(_SearchResults)
        EntryPoint._mainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not _SuppressProgressForEmpSearch Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Processing complete. Returning to caller..", 76, True, False, 0)
        End If
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Spec.ToString(True) produces the command data. The callback's SuppressStatus follows
    ''' _SuppressProgressForEmpSearch, so suppressing progress also quiets the callback's own status
    ''' output, unlike the list requests, which force it False.
    ''' </summary>
    Protected Friend Shared Function Search(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal Spec As EMPLOYEE_SEARCH_SPEC) As EMP_DATA()
        ' Set the socket callback object to obey the global suppress progress flag for Employees
        Dim theCmdData As String = Spec.ToString(True)
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = _SuppressProgressForEmpSearch
        If Not _SuppressProgressForEmpSearch Then
            EntryPoint._mainForm.DisplayStatus("Registering Callback Delegate..")
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        End If
        ' Both overloads attach the same ProcessEmployeeSearch handler, so any reply to either one
        ' fills _SearchResults.
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = True
        If Not _SuppressProgressForEmpSearch Then
            EntryPoint._mainForm.DisplayStatus("Sending query to server..")
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)
        End If
        ' Cleared before sending so that a no-data reply returns Nothing rather than an earlier
        ' search's results.
        _SearchResults = Nothing
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "02", "01", "00", "N", theCmdData))
        If Not _SuppressProgressForEmpSearch Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
            EntryPoint._mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        End If
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _SearchResults
    End Function

    ''' <summary>
    ''' Identical to the other Search overload except for the extended spec type and the command
    ''' code sent.
    ''' </summary>
    Protected Friend Shared Function Search(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal Spec As EMPLOYEE_SEARCH_SPEC_EX) As EMP_DATA()
        ' Set the socket callback object to obey the global suppress progress flag for Employees
        Dim theCmdData As String = Spec.ToString(True)
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = _SuppressProgressForEmpSearch
        If Not _SuppressProgressForEmpSearch Then
            EntryPoint._mainForm.DisplayStatus("Registering Callback Delegate..")
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        End If
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = True
        If Not _SuppressProgressForEmpSearch Then
            EntryPoint._mainForm.DisplayStatus("Sending query to server..")
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)
        End If
        _SearchResults = Nothing
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "02", "04", "00", "N", theCmdData))
        If Not _SuppressProgressForEmpSearch Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
            EntryPoint._mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        End If
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        Return _SearchResults
    End Function

    ''' <summary>
    ''' Builds the Employee from only the district and SSN of the record; the other fields of data
    ''' are not passed on.
    ''' </summary>
    Protected Friend Shared Function Parse(ByVal data As EMP_DATA) As Employee
        Return New Employee(data.District, data.SSN)
    End Function

    ''' <summary>
    ''' Unspecified, and any value not matched above, maps to "-", so Unspecified survives a round
    ''' trip through StringToTermFlag.
    ''' </summary>
    Protected Friend Shared Function TermFlagToString(ByVal TF As EMP_TERM_FLAG) As String
        If TF = EMP_TERM_FLAG.ActiveOnly Then
            Return Space(1)
        ElseIf TF = EMP_TERM_FLAG.TerminatedOnly Then
            Return "O"
        ElseIf TF = EMP_TERM_FLAG.Both Then
            Return "I"
        Else
            Return "-"
        End If
    End Function

    ''' <summary>
    ''' Only " ", "-", "O" and "I" are recognised. Any other input, including Nothing or a longer
    ''' string, falls through without a Return, so the function yields the enum's default value.
    ''' </summary>
    Protected Friend Shared Function StringToTermFlag(ByVal TFS As String) As EMP_TERM_FLAG
        If TFS = Space(1) Then
            Return EMP_TERM_FLAG.ActiveOnly
        ElseIf TFS = "-" Then
            Return (EMP_TERM_FLAG.Unspecified)
        ElseIf TFS = "O" Then
            Return EMP_TERM_FLAG.TerminatedOnly
        ElseIf TFS = "I" Then
            Return EMP_TERM_FLAG.Both
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing, after a message box and a critical report, when the key is invalid.
    ''' Otherwise it returns whatever ProcessGetEmpDemographic leaves in _GetEmployeeResult.
    ''' </summary>
    Protected Friend Shared Function GetEmpDemographic(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal Key As String) As Employee
        Key = Trim(Key)
        'Validate given Key
        If String.IsNullOrEmpty(Key) OrElse Key.Length <> 12 OrElse Not IsNumeric(Key) Then
            MessageBox.Show("Caller: " & New System.Diagnostics.StackFrame().GetMethod().Name & vbCrLf & _
                            "Cannot get employee demographic data because the search key " & Key & " is mal-formed", _
                            "Employee.GetEmpDemographic()", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TELTANORExceptionReporter.ReportCriticalException(GetType(Employee), "Invalid Di0SSN key for employee passed", True)
            Return Nothing
        End If
        ' Format the command data
        '<DI0SSN><DELIM>
        'RESPONSE TO DEMOGR GET DEMOGR INFO
        Dim CmdData As String = Key
        ' Configure the socket callback, add the handler, and make it wait
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = False
        ' Status lines here are shown regardless of SuppressProgressForEmpData; only the progress
        ' display is gated by it.
        EntryPoint._mainForm.DisplayStatus("Registering Callback Delegate..")
        If Not SuppressProgressForEmpData Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        End If
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmpDemographic
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' Connect to the server and send the command data
        EntryPoint._mainForm.DisplayStatus("Sending query to server..")
        If Not SuppressProgressForEmpData Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)
        End If
        ' Preset to an empty Employee so that the shared field never returns a previous call's
        ' employee if the reply does not replace it.
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        ' The socket is kept in the shared _SearchSocket field, where other shared members can
        ' reach it after this call sends.
        _SearchSocket = SearchSocket
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim ThisCmd As New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "01", "00", "N", CmdData)
        ' Unlike the other requests, only _IsProcessing is raised, and it is raised before
        ' sending, so the single wait loop below ends when that flag is cleared.
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = ThisCmd
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        If Not SuppressProgressForEmpData Then
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
        End If
        EntryPoint._mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While
        ' Handlers are detached here after the wait. Removing a delegate that the handler already
        ' removed leaves the event unchanged, and each removal is also wrapped in its own empty
        ' Try.
        Try : RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmpDemographic : Catch ex As Exception : End Try
        Try : RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout : Catch ex As Exception : End Try
        ' The progress display is closed only when it was shown, and the status line is cleared
        ' afterwards.
        If Not SuppressProgressForEmpData Then TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
        EntryPoint._mainForm.DisplayStatus(Nothing)
        Return _GetEmployeeResult
    End Function

End Class
