' Maintains node records for the client by sending fixed-width commands to the server through a
' socket proxy. It turns the replies into a DataSet, a single parsed node, or a node-ID-to-name
' Hashtable. Each request method subscribes a matching completion handler plus the shared timeout
' and error handlers on EntryPoint._SocketCallBack, raises one state flag and sends a
' ServerCommandInfo. The completion handler unsubscribes all three, clears the flag, builds the
' result and raises a Notify event. Add, Update, Delete, GetNodeRecord and GetAllRecords pump
' Application.DoEvents until their flag and _IsProcessing both clear, while GetGridData and
' GetIDtoNameDescHash return at once. HandleTimeout and HandleError pick the handler to detach
' from whichever flag is set, so they expect one request at a time per instance.
Imports System.Text
Imports TELTANORSystem.TELTANORSortedCollection
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.Databases.QSSNETData


Public Class Node

#Region "Properties and Variables to the Class"

    ' These variables are used to know the state of the class relative to it's interaction with the server.
    Private _IsSearching As Boolean = False, _IsUpdating As Boolean = False, _IsAdding As Boolean = False, _
                _IsDeleting As Boolean = False, _IsGettingGrid As Boolean = False, _IsProcessing As Boolean = False

    ''' <summary>
    ''' Holds the District and NodeID that GetNodeRecord sends; assign it through SearchParms before
    ''' calling GetNodeRecord.
    ''' </summary>
    Private _SearchParms As NodeSearchParms

    ''' <summary>
    ''' Search key for a single node; only District and NodeID reach the server, through ToString,
    ''' and Sec_WhichNodes is not part of that string.
    ''' </summary>
    Public Structure NodeSearchParms : Implements IComparable(Of NodeSearchParms)
        Public District As String
        Public NodeID As String
        Public Sec_WhichNodes As String

        Public Overrides Function ToString() As String
            Dim strWork As New StringBuilder

            ' Builds a 14-character key: District padded or cut to 2 characters, then NodeID
            ' padded or cut to 12. For District "7" and NodeID "ABC" the result is "7 " followed
            ' by "ABC" and nine spaces.
            strWork.Append(Left(District & Space(2), 2))
            strWork.Append(Left(NodeID & Space(12), 12))
            Return strWork.ToString
        End Function

        Function CompareTo(ByVal other As Node.NodeSearchParms) As Integer _
            Implements IComparable(Of Node.NodeSearchParms).CompareTo

        End Function
    End Structure

    ''' <summary>
    ''' The table is emptied before every fill, either by GetIDtoNameDescHash or inside the success
    ''' branches of ProcessGridData and ProcessAllRecords, so it holds only the most recent load.
    ''' </summary>
    ReadOnly Property IDtoNameDescHash() As Hashtable
        Get
            Return _IDtoNameDesc_Hash
        End Get
    End Property

    ''' <summary>
    ''' Table from the last GetAllRecords; this returns Nothing if attaching the table to the
    ''' DataSet threw.
    ''' </summary>
    ReadOnly Property AllRecords() As DataSet
        Get
            Return _AllRecords_Dataset
        End Get
    End Property

    ''' <summary>
    ''' Grid table from the last GetGridData, meant to be read after NotifyGridDataDone; returns
    ''' Nothing if attaching the table threw.
    ''' </summary>
    ReadOnly Property GridData() As DataSet
        Get
            Return _GridData_DataSet
        End Get
    End Property

    Property SearchParms() As NodeSearchParms
        Get
            Return _SearchParms
        End Get
        Set(ByVal Value As NodeSearchParms)
            _SearchParms = Value
        End Set
    End Property

    ' Note: _IsSearching is Protected Internal because it is used by another
    ' class to Disable the main form until all records are found or the search times out.
    Protected Friend ReadOnly Property IsSearching() As Boolean
        Get
            Return _IsSearching
        End Get
    End Property

    ' These variables hold data that is returned from the server
    Private _GridData_DataSet As DataSet = New DataSet

    ''' <summary>
    ''' Result of GetNodeRecord; reset to Nothing before each search and replaced only when the
    ''' reply carries at least one record.
    ''' </summary>
    Private _NodeData As M_REQ_NODE = Nothing

    Public ReadOnly Property Requested_Node() As M_REQ_NODE
        Get
            Return _NodeData
        End Get
    End Property


    ''' <summary>
    ''' Used by ProcessAllRecords to hold one parsed record across loop iterations. The String
    ''' argument is ignored; it gives the structure a constructor that creates Node, since a VB
    ''' Structure cannot declare a parameterless Sub New.
    ''' </summary>
    Public Structure NodeData
        Public Node As M_REQ_NODE
        Public Sub New(ByVal dummy As String)
            Node = New M_REQ_NODE("New")
        End Sub
    End Structure


    ''' <summary>
    ''' Set by GetAllRecords and cleared by ProcessAllRecords, HandleTimeout or HandleError;
    ''' GetAllRecords spins on it.
    ''' </summary>
    Private _IsGettingAllRecords As Boolean = False

    Private _AllRecords_Dataset As DataSet = New DataSet

    ''' <summary>
    ''' Keys are trimmed node IDs and values are trimmed names. The first entry for an ID wins,
    ''' because Hashtable.Add throws on a duplicate key and the loaders swallow that exception.
    ''' </summary>
    Private _IDtoNameDesc_Hash As New Hashtable

    ''' <summary>
    ''' Set by GetIDtoNameDescHash; HandleTimeout and HandleError use it to tell which receive
    ''' handler to detach.
    ''' </summary>
    Private _IsGettingHash As Boolean = False

#End Region

    ''' <summary>
    ''' Cuts every string of A into consecutive pieces L characters long and returns them in one
    ''' zero-based array, in order. The piece count per string is Length / L passed through CInt,
    ''' which rounds to nearest with halves to even. With L = 100, a 300-character string gives
    ''' three pieces (1-100, 101-200, 201-300) and a 150-character one gives two, the second only 50
    ''' long. A 250-character one gives two, leaving its last 50 characters out. If no piece is
    ''' produced, B stays Nothing.
    ''' </summary>
    Private Function SplitRecords(ByVal A() As String, ByVal L As Integer) As String()
        Dim nCounter As Integer = 0
        Dim B() As String = Nothing
        Dim X As Integer, J As Integer

        Dim bound = LBound(A)
        For J = bound To UBound(A)
            X = 1
            For I = 0 To CInt(A(J).Length / L) - 1
                nCounter = nCounter + 1
                ' B grows by one slot per piece with ReDim Preserve, so earlier pieces keep their
                ' positions.
                ReDim Preserve B(0 To nCounter - 1)
                Dim strTest As String
                strTest = Mid(A(J), X, L)
                B(nCounter - 1) = Mid(A(J), X, L)
                X = X + L
            Next I
        Next J

        Return B
    End Function

    ''' <summary>
    ''' Runs when the socket callback reports a server timeout. Only one receive handler is
    ''' detached, chosen by the first set flag in the order all-records, update, hash, add, grid,
    ''' delete; otherwise it detaches ProcessNodeRequest, which covers a search. No Notify event is
    ''' raised, so a caller waiting only on an event hears nothing.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            If _IsGettingAllRecords Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAllRecords
            ElseIf _IsUpdating Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf UpdateDone
            ElseIf _IsGettingHash Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameDescData
            ElseIf _IsAdding Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf AddDone
            ElseIf _IsGettingGrid Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGridData
            ElseIf _IsDeleting Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf DeleteDone
            Else
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNodeRequest
            End If
        Catch ex As Exception

        End Try

        ' These detaches sit in their own Try so an exception here still lets the flags be reset
        ' below.
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
            RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        Catch ex As Exception

        End Try

        ' Clearing every flag, _IsProcessing included, releases whichever While/DoEvents loop in
        ' Add, Update, Delete, GetNodeRecord or GetAllRecords is waiting.
        _IsSearching = False
        _IsAdding = False
        _IsDeleting = False
        _IsGettingAllRecords = False
        _IsUpdating = False
        _IsGettingGrid = False
        _IsGettingHash = False
        _IsProcessing = False
        EntryPoint._mainForm.DisplayStatus("Server timed out")
    End Sub

    ''' <summary>
    ''' Same cleanup as HandleTimeout, triggered by an error notification. errnum and errdesc are
    ''' used only in the status text: errnum 12 with errdesc "busy" shows "Error 12 returned from
    ''' server: busy".
    ''' </summary>
    Private Sub HandleError(ByVal sender As Object, ByRef errnum As Integer, ByVal errdesc As String)

        Try
            If _IsGettingAllRecords Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAllRecords
            ElseIf _IsUpdating Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf UpdateDone
            ElseIf _IsGettingHash Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameDescData
            ElseIf _IsAdding Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf AddDone
            ElseIf _IsGettingGrid Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGridData
            ElseIf _IsDeleting Then
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf DeleteDone
            Else
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNodeRequest
            End If
        Catch ex As Exception

        End Try


        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        _IsSearching = False
        _IsAdding = False
        _IsDeleting = False
        _IsGettingAllRecords = False
        _IsUpdating = False
        _IsGettingGrid = False
        _IsGettingHash = False
        _IsProcessing = False
        EntryPoint._mainForm.DisplayStatus("Error " & errnum.ToString & " returned from server: " & errdesc)
    End Sub

#Region "Structures and Events for Notifying the calling process about activity with the server."

    ''' <summary>
    ''' The completion handlers raise these on both success and server-reported failure, but none is
    ''' raised after a timeout or error notification. A subscriber must check the result fields
    ''' rather than assume success.
    ''' </summary>
    Event NotifyGridDataDone()
    Event NotifyRecordRetrieved()
    Event NotifyGetAllRecordsDone()
    Event NotifyRecordUpdated()
    Event NotifyRecordAdded()
    Event NotifyRecordDeleted()
    Event NotifyIDtoNameDescUpdated()

#End Region

#Region "Communication routines with the server.  New, Update, Delete, Get Records "

    ' When adding a record to the server, only one record can be sent to the host in one command.
    ' The success of the "Update" depends on the contents of the status and info field returned to the server.
    Protected Friend Sub Add(ByRef UpdateSocket As TELTANORNetBase.TELTANORSocketProxy, ByVal nde As M_REQ_NODE)

        ' nSize is the record length for the current server data type. The record text is padded
        ' with nSize spaces and then cut to nSize, so the payload is exactly nSize characters
        ' whether AsString returned a shorter or longer string.
        Dim nSize As Integer = M_REQ_NODE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
        ' The three handlers are attached before SendCommand so they are in place before any reply
        ' can be raised.
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf AddDone
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsAdding = True
        EntryPoint._mainForm.DisplayStatus("Processing Node Add")

        TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing Node", 1)

        Dim strUPD As String = nde.AsString(EntryPoint._MySocketProxy.ServerDataType) & Space(nSize)
        strUPD = Left(strUPD, nSize)

        ' When updating the server, only one record can be send to the host.  The success is dependent
        ' on the contents of the status and info field.
        UpdateSocket.SendCommand(New ServerCommandInfo(UpdateSocket.TaskInfo, "05", "02", "00", "Y", strUPD))
        ' Note: _IsUpdating - seting to true in part of a multi-level appliation check.  Namely
        ' before an update was sent to the server, another instance of this class was searching
        ' records on the server (_IsSearching = true) and the system is not available for updating

        While _IsAdding
            ' Blocks the caller while still processing UI messages: first until AddDone clears
            ' _IsAdding, then until it clears _IsProcessing. HandleTimeout and HandleError clear
            ' both, so an unanswered request ends the wait once the socket reports a timeout.
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' A reply header status of "04", "05" or "06" is treated as failure and shown with the
    ''' server's strInfo; any other status counts as success. Both paths close the progress window,
    ''' clear _IsProcessing and raise NotifyRecordAdded, so the event alone does not tell the two
    ''' apart.
    ''' </summary>
    Private Sub AddDone(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf AddDone
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        ' _IsProcessing is raised before _IsAdding is cleared, so the caller's second wait loop
        ' still holds while this handler finishes.
        _IsProcessing = True
        _IsAdding = False
        Select Case MH.strStatus
            Case "04", "05", "06"
                MsgBox("Problem encountered with record add." & vbCrLf & _
                        "The server returned the following message: " & strInfo, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TELTANORGlobal.ApplicationFriendlyName & " - Operation Failed")
                ' We cannot continue if the Update fails.
                EntryPoint._mainForm.DisplayStatus("")
                TELTANORGlobal.CloseProgress()
                _IsProcessing = False
                ' Notify the object property sender that the update is complete.
                RaiseEvent NotifyRecordAdded()
                Return

            Case Else

                EntryPoint._mainForm.DisplayStatus("")

                TELTANORGlobal.CloseProgress()

                _IsProcessing = False
                ' Notify the object property sender that the update is complete.
                RaiseEvent NotifyRecordAdded()
        End Select
    End Sub

    ' When updating records on the server, only one record can be sent to the host in one command.
    ' The success of the "Update" depends on the contents of the status and info field returned to the server.
    Protected Friend Sub Update(ByRef UpdateSocket As TELTANORNetBase.TELTANORSocketProxy, _
    ByVal nde As M_REQ_NODE)

        ' Same sequence as Add, with UpdateDone as the receive handler and _IsUpdating as the wait
        ' flag. The payload is again exactly nSize characters.
        Dim nSize As Integer = M_REQ_NODE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf UpdateDone
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsUpdating = True
        EntryPoint._mainForm.DisplayStatus("Processing Node Update")

        TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing Node", 1)

        Dim strUPD As String = nde.AsString(EntryPoint._MySocketProxy.ServerDataType) & Space(nSize)
        strUPD = Left(strUPD, nSize)

        UpdateSocket.SendCommand(New ServerCommandInfo(UpdateSocket.TaskInfo, "05", "03", "00", "Y", strUPD))
        ' Note: _IsUpdating - seting to true in part of a multi-level appliation check.  Namely
        ' before an update was sent to the server, another instance of this class was searching
        ' records on the server (_IsSearching = true) and the system is not available for updating

        While _IsUpdating
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Like AddDone, but _IsUpdating is cleared inside each branch. On success _IsProcessing is set
    ''' and cleared within the same call, so NotifyRecordUpdated is raised with both flags already
    ''' False.
    ''' </summary>
    Private Sub UpdateDone(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf UpdateDone
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        Select Case MH.strStatus
            Case "04", "05", "06"
                _IsUpdating = False
                MsgBox("Problem encountered with record update." & vbCrLf & _
                        "The server returned the following message: " & strInfo, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TELTANORGlobal.ApplicationFriendlyName & " - Operation Failed")
                ' We cannot continue if the Update fails.
                EntryPoint._mainForm.DisplayStatus("")
                TELTANORGlobal.CloseProgress()
                _IsProcessing = False
                ' Notify the object property sender that the update is complete.
                RaiseEvent NotifyRecordUpdated()
                Return

            Case Else
                _IsProcessing = True
                _IsUpdating = False
                EntryPoint._mainForm.DisplayStatus("")

                TELTANORGlobal.CloseProgress()

                _IsProcessing = False
                ' Notify the object property sender that the update is complete.
                RaiseEvent NotifyRecordUpdated()
        End Select
    End Sub

    ''' <summary>
    ''' The key sent is TELTANORClass.UserDiNo followed by RecordID padded or cut to 12 characters;
    ''' RecordID "N1" becomes UserDiNo &amp; "N1" plus ten spaces. Otherwise it follows the same
    ''' attach, flag, send and wait sequence as Add.
    ''' </summary>
    Protected Friend Sub Delete(ByRef UpdateSocket As TELTANORNetBase.TELTANORSocketProxy, ByVal RecordID As String)

        RecordID = TELTANORClass.UserDiNo & Left(RecordID & Space(12), 12)
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf DeleteDone
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsDeleting = True

        EntryPoint._mainForm.DisplayStatus("Processing Delete")

        TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Processing Delete", 1)

        UpdateSocket.SendCommand(New ServerCommandInfo(UpdateSocket.TaskInfo, "05", "04", "00", "Y", RecordID))

        While _IsDeleting
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Statuses "04", "05" and "06" count as failure. Both branches end by clearing _IsProcessing
    ''' and raising NotifyRecordDeleted, which releases the wait in Delete.
    ''' </summary>
    Private Sub DeleteDone(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf DeleteDone
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        _IsDeleting = False

        Select Case MH.strStatus
            Case "04", "05", "06"
                MsgBox("Problem encountered with record deletion." & vbCrLf & _
                        "The server returned the following message: " & strInfo, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TELTANORGlobal.ApplicationFriendlyName & " - Operation Failed")
                EntryPoint._mainForm.DisplayStatus("")
                TELTANORGlobal.CloseProgress()
                _IsProcessing = False
                RaiseEvent NotifyRecordDeleted()
                Return

            Case Else
                EntryPoint._mainForm.DisplayStatus("")

                TELTANORGlobal.CloseProgress()

                _IsProcessing = False
                RaiseEvent NotifyRecordDeleted()
        End Select
    End Sub

    ''' <summary>
    ''' Starts a grid load and returns without waiting; results arrive through ProcessGridData and
    ''' NotifyGridDataDone. Caching on EntryPoint._SocketCallBack is switched to record caching and
    ''' reset before the request carrying TELTANORClass.UserDiNo is sent. _GridData_DataSet is also
    ''' reset here, which drops the table from the previous load.
    ''' </summary>
    Protected Friend Sub GetGridData(ByRef GetSocket As TELTANORNetBase.TELTANORSocketProxy)

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()

        _GridData_DataSet.Reset()

        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGridData
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsGettingGrid = True

        GetSocket.SendCommand(New ServerCommandInfo(GetSocket.TaskInfo, "05", "05", "00", "N", TELTANORClass.UserDiNo))

    End Sub

    ''' <summary>
    ''' Turns the cached reply into a nine-column DataTable and rebuilds the ID-to-name Hashtable in
    ''' the same pass. Each element is a fixed 100-character slice: District 1-2, NodeID 3-14, Name
    ''' 15-44, Abbreviation 45-52, QueueID 55-62, RuleID 69-76, audit date 81-88, audit time 89-96,
    ''' AuditID 97-100. Characters 53-54, 63-68 and 77-80 are not read.
    ''' </summary>
    Protected Friend Sub ProcessGridData(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGridData
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsGettingGrid = False
        _IsProcessing = True

        Select Case MH.strStatus

            Case "04", "05", "06"
                MsgBox("Problem encountered with record retrieval." & vbCrLf & _
                          "The server returned the following message: " & strInfo, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TELTANORGlobal.ApplicationFriendlyName & " - Operation Failed")
                EntryPoint._mainForm.DisplayStatus("")
                TELTANORGlobal.CloseProgress()
                _IsProcessing = False
                RaiseEvent NotifyGridDataDone()
                Return

            Case Else
                ' Elements are cut at this fixed width here, whereas ProcessAllRecords sizes them
                ' with M_REQ_NODE.GetSize.
                Const SIZE_OF_DATA_ELEMENT As Integer = 100

                Dim server_results() As String = EntryPoint._SocketCallBack.Records


                Dim nodeDataTable As New DataTable
                Dim newcolumn As DataColumn
                newcolumn = New DataColumn()
                newcolumn.ColumnName = "District"
                newcolumn.MaxLength = 2
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "NodeID"
                newcolumn.MaxLength = 12
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "Name"
                newcolumn.MaxLength = 30
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "Abbreviation"
                newcolumn.MaxLength = 8
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "QueueID"
                newcolumn.MaxLength = 12
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "RuleID"
                newcolumn.MaxLength = 12
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "AuditDate"
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "AuditTime"
                nodeDataTable.Columns.Add(newcolumn)

                newcolumn = New DataColumn()
                newcolumn.ColumnName = "AuditID"
                newcolumn.MaxLength = 8
                nodeDataTable.Columns.Add(newcolumn)

                ' Zero out the Hash Table
                _IDtoNameDesc_Hash.Clear()

                ' Only the first cached entry is tested. If it is Nothing, the table stays empty,
                ' but it is still added to the DataSet and the event is still raised.
                If server_results(LBound(server_results)) IsNot Nothing Then
                    ' Records were retrieved from the server, now process into Company Class

                    ' Need to split the returned "records" to get individual company records
                    Dim T() As String = SplitRecords(server_results, SIZE_OF_DATA_ELEMENT)
                    Dim row1 As DataRow
                    For I = LBound(T) To UBound(T)
                        ' Populate the local hash table for node id to node name/desc
                        Try
                            ' A duplicate NodeID throws in Hashtable.Add and is ignored, so the
                            ' first element for an ID keeps its name while the grid still gets a
                            ' row for every element.
                            _IDtoNameDesc_Hash.Add(Trim(Mid(T(I), 3, 12)), _
                                                    Trim(Mid(T(I), 15, 30)))
                        Catch

                        End Try
                        Try
                            Application.DoEvents()
                            ' The percent is (I + 1) / count * 100 rounded by CInt, so with 4
                            ' elements the bar shows 25, 50, 75, 100. DoEvents keeps the form
                            ' responsive during long loads.
                            TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Loading " & CStr(I + 1) & " of " & CStr(UBound(T) + 1) & " Node records", CInt(((I + 1) / (UBound(T) + 1)) * 100))
                            EntryPoint._mainForm.DisplayStatus("Loading " & CStr(I + 1) & " of " & CStr(UBound(T) + 1) & " Node records")
                            row1 = nodeDataTable.NewRow

                            row1("District") = Trim(Mid(T(I), 1, 2))
                            row1("NodeID") = Trim(Mid(T(I), 3, 12))
                            row1("Name") = Trim(Mid(T(I), 15, 30))
                            row1("Abbreviation") = Trim(Mid(T(I), 45, 8))
                            row1("QueueID") = Trim(Mid(T(I), 55, 8))
                            row1("RuleID") = Trim(Mid(T(I), 69, 8))
                            row1("AuditID") = Trim(Mid(T(I), 97, 4))
                            Try
                                ' A date field whose Val is 0, such as all blanks or all zeros,
                                ' gives an empty cell. Otherwise the modGlobal.FixDate result must
                                ' convert with CDate, or the cell reads "Invalid Date".
                                If Val(Mid(T(I), 81, 8)) <> 0 Then
                                    row1("AuditDate") = CStr(CDate(modGlobal.FixDate(Mid(T(I), 81, 8))))
                                Else
                                    row1("AuditDate") = ""
                                End If
                            Catch

                                row1("AuditDate") = "Invalid Date"
                            End Try

                            Try
                                ' A zero time gives an empty cell, and the single value 38976288
                                ' is shown as "Invalid Time" without conversion. Any other value
                                ' goes to CoreRoutines.HPTimetoStr; an exception from CInt or that
                                ' call also yields "Invalid Time".
                                If Val(Mid(T(I), 89, 8)) <> 0 Then
                                    If Val(Mid(T(I), 89, 8)) = 38976288 Then
                                        row1("AuditTime") = "Invalid Time"
                                    Else
                                        row1("AuditTime") = CoreRoutines.HPTimetoStr(CInt(Mid(T(I), 89, 8)))
                                    End If
                                Else
                                    row1("AuditTime") = ""
                                End If
                            Catch
                                row1("AuditTime") = "Invalid Time"
                            End Try

                            nodeDataTable.Rows.Add(row1)
                        Catch ex As Exception
                            ' Any other exception while filling the row drops that element,
                            ' because the row is never added to the table.
                            row1 = Nothing
                        End Try
                    Next I
                End If
                ' If attaching the table fails, _GridData_DataSet becomes Nothing and GridData
                ' returns Nothing to the subscriber.
                Try
                    nodeDataTable.AcceptChanges()
                    _GridData_DataSet.Tables.Add(nodeDataTable)
                    _GridData_DataSet.AcceptChanges()
                Catch ex As Exception
                    _GridData_DataSet = Nothing
                End Try

                ' NotifyGridDataDone is raised before the progress window closes and before
                ' _IsProcessing clears, so its handlers run while this object still reports
                ' processing.
                RaiseEvent NotifyGridDataDone()

                EntryPoint._mainForm.DisplayStatus("")

                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Done Loading Node Grid Data", 76)

                TELTANORGlobal.CloseProgress()

                _IsProcessing = False
        End Select
    End Sub


    ''' <summary>
    ''' Sends the same command codes and key as GetGridData but routes the reply to
    ''' ProcessIDtoNameDescData, which fills only the Hashtable. The table is cleared here before
    ''' sending, so after a failed reply it stays empty. Returns without waiting; callers listen for
    ''' NotifyIDtoNameDescUpdated.
    ''' </summary>
    Protected Friend Sub GetIDtoNameDescHash(ByRef GetSocket As TELTANORNetBase.TELTANORSocketProxy)

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()

        _IDtoNameDesc_Hash.Clear()

        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameDescData
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsGettingHash = True

        GetSocket.SendCommand(New ServerCommandInfo(GetSocket.TaskInfo, "05", "05", "00", "N", TELTANORClass.UserDiNo))

    End Sub

    ''' <summary>
    ''' Reads the same 100-character elements as ProcessGridData, taking the ID from characters 3-14
    ''' and the name from 15-44, both trimmed. Duplicate IDs keep their first name. On success the
    ''' event is raised before _IsProcessing clears.
    ''' </summary>
    Protected Friend Sub ProcessIDtoNameDescData(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameDescData
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsGettingHash = False
        _IsProcessing = True

        Select Case MH.strStatus

            Case "04", "05", "06"
                MsgBox("Problem encountered with record resolution." & vbCrLf & _
                                      "The server returned the following message: " & strInfo, _
                MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TELTANORGlobal.ApplicationFriendlyName & " - Operation Failed")
                EntryPoint._mainForm.DisplayStatus("")
                TELTANORNetBase.TELTANORGlobal.CloseProgress()
                _IsProcessing = False
                RaiseEvent NotifyIDtoNameDescUpdated()
                Return

            Case Else
                Const SIZE_OF_DATA_ELEMENT As Integer = 100
                Dim server_results() As String = EntryPoint._SocketCallBack.Records

                If server_results(LBound(server_results)) IsNot Nothing Then
                    ' Records were retrieved from the server, now process into Company Class
                    ' Need to split the returned "records" to get individual company records
                    Dim T() As String = SplitRecords(server_results, SIZE_OF_DATA_ELEMENT)
                    For I = LBound(T) To UBound(T)
                        ' Populate the local hash table for node id to node name/desc
                        Try
                            _IDtoNameDesc_Hash.Add(Trim(Mid(T(I), 3, 12)), _
                                                   Trim(Mid(T(I), 15, 30)))
                        Catch

                        End Try
                    Next I
                End If

                RaiseEvent NotifyIDtoNameDescUpdated()
                _IsProcessing = False
        End Select
    End Sub

    ''' <summary>
    ''' Looks up one node using the 14-character key from SearchParms.ToString, so SearchParms must
    ''' be set first. _NodeData is cleared before sending, so Requested_Node is Nothing unless the
    ''' reply carries a record. The call blocks with DoEvents until ProcessNodeRequest, or a timeout
    ''' or error handler, clears _IsSearching and _IsProcessing.
    ''' </summary>
    Protected Friend Sub GetNodeRecord(ByRef SearchSocket As TELTANORNetBase.TELTANORSocketProxy)

        Dim SearchParms As String = _SearchParms.ToString

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()

        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNodeRequest
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsSearching = True

        _NodeData = Nothing

        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "05", "01", "00", "Y", SearchParms))

        While _IsSearching
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' This handler does not branch on MH.strStatus. It parses only results(0), the first cached
    ''' record, with FromString for the current server data type. NotifyRecordRetrieved is raised
    ''' after _IsProcessing clears, whether or not a record was found.
    ''' </summary>
    Protected Friend Sub ProcessNodeRequest(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNodeRequest
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True
        _IsSearching = False

        ' Put the records into the collection, and raise the event
        Dim results() As String = EntryPoint._SocketCallBack.Records
        Application.DoEvents()

        If results(0) IsNot Nothing Then
            _NodeData = _NodeData.FromString(results(0), EntryPoint._MySocketProxy.ServerDataType)
        End If

        EntryPoint._mainForm.DisplayStatus("")
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Done Retrieving Node", 100)

        TELTANORGlobal.CloseProgress()

        _IsProcessing = False
        RaiseEvent NotifyRecordRetrieved()
    End Sub

    ''' <summary>
    ''' Loads every node for TELTANORClass.UserDiNo into _AllRecords_Dataset. It blocks with
    ''' DoEvents until ProcessAllRecords, HandleTimeout or HandleError clears both wait flags. Reset
    ''' drops the DataSet's tables before the request is sent.
    ''' </summary>
    Protected Friend Sub GetAllRecords(ByRef GetSocket As TELTANORNetBase.TELTANORSocketProxy)

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()

        _AllRecords_Dataset.Reset()

        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAllRecords
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        _IsGettingAllRecords = True

        GetSocket.SendCommand(New ServerCommandInfo(GetSocket.TaskInfo, "05", "07", "00", "N", TELTANORClass.UserDiNo))

        While _IsGettingAllRecords
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Splits the reply into elements of M_REQ_NODE.GetSize characters and parses each with
    ''' FromString, so field positions come from that type rather than fixed offsets. It builds a
    ''' fifteen-column table with AuditDate typed as DateTime, and rebuilds the ID-to-name Hashtable
    ''' from the parsed records.
    ''' </summary>
    Protected Friend Sub ProcessAllRecords(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAllRecords
        RemoveHandler EntryPoint._SocketCallBack.NotifyErrorInfo, AddressOf HandleError
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsGettingAllRecords = False
        _IsProcessing = True

        Select Case MH.strStatus

            Case "04", "05", "06"
                MsgBox("Problem encountered with record retrieval." & vbCrLf & _
                          "The server returned the following message: " & strInfo, _
                    MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TELTANORGlobal.ApplicationFriendlyName & " - Operation Failed")
                EntryPoint._mainForm.DisplayStatus("")
                TELTANORGlobal.CloseProgress()
                _IsProcessing = False
                RaiseEvent NotifyGetAllRecordsDone()
                Return

            Case Else

                Dim SIZE_OF_DATA_ELEMENT As Integer = M_REQ_NODE.GetSize(EntryPoint._MySocketProxy.ServerDataType)

                Dim server_results() As String = EntryPoint._SocketCallBack.Records

                ' NodeData("dummy") supplies the initial Node on which FromString is first called.
                Dim M_REQ_NODEData As New NodeData("dummy")
                Dim nodeDataTable As New DataTable
                Try
                    Dim newcolumn As DataColumn
                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "District"
                    newcolumn.MaxLength = 2
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "NodeID"
                    newcolumn.MaxLength = 16
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "Name"
                    newcolumn.MaxLength = 30
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "Abbreviation"
                    newcolumn.MaxLength = 8
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "QueueDistrict"
                    newcolumn.MaxLength = 2
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "QueueID"
                    newcolumn.MaxLength = 12
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "RuleDistrict"
                    newcolumn.MaxLength = 2
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "RuleID"
                    newcolumn.MaxLength = 12
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "UseinRoute"
                    newcolumn.MaxLength = 1
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "EvaluateRoute"
                    newcolumn.MaxLength = 1
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "POAssign"
                    newcolumn.MaxLength = 1
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "DefReferral"
                    newcolumn.MaxLength = 1
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "AuditDate"
                    ' Because AuditDate is a DateTime column, assigning a value that cannot
                    ' convert throws, and the catch below then drops that element.
                    newcolumn.DataType = System.Type.GetType("System.DateTime")
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "AuditTime"
                    nodeDataTable.Columns.Add(newcolumn)

                    newcolumn = New DataColumn()
                    newcolumn.ColumnName = "AuditID"
                    newcolumn.MaxLength = 8
                    nodeDataTable.Columns.Add(newcolumn)

                Catch

                End Try

                ' Zero out the Hash Table
                _IDtoNameDesc_Hash.Clear()

                If server_results(LBound(server_results)) IsNot Nothing Then
                    ' Records were retrieved from the server, now process into Company Class
                    ' Need to split the returned "records" to get individual company records
                    Dim T() As String = SplitRecords(server_results, SIZE_OF_DATA_ELEMENT)
                    Dim row1 As DataRow
                    For I = LBound(T) To UBound(T)
                        Try
                            Application.DoEvents()
                            TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Loading " & CStr(I + 1) & " of " & CStr(UBound(T) + 1) & " Node records", CInt(((I + 1) / (UBound(T) + 1)) * 100))
                            EntryPoint._mainForm.DisplayStatus("Loading " & CStr(I + 1) & " of " & CStr(UBound(T) + 1) & " Node records")

                            ' M_REQ_NODEData is reused across iterations. If FromString fails,
                            ' the error is passed to the outer Catch and this element is
                            ' skipped.
                            M_REQ_NODEData.Node = M_REQ_NODEData.Node.FromString(T(I), EntryPoint._MySocketProxy.ServerDataType)
                            Try
                                ' The key is RqndNode trimmed and the value is RqndName trimmed; a
                                ' duplicate key is skipped, but the row is still added.
                                _IDtoNameDesc_Hash.Add(Trim(M_REQ_NODEData.Node.RqndNode.ToString), _
                                                       Trim(M_REQ_NODEData.Node.RqndName.ToString))
                            Catch

                            End Try

                            row1 = nodeDataTable.NewRow

                            With M_REQ_NODEData.Node
                                row1("District") = .RqndDiNode
                                row1("NodeID") = .RqndNode
                                row1("Name") = .RqndName
                                row1("Abbreviation") = .RqndNameAbbr
                                row1("QueueDistrict") = .RqndDiQueue
                                row1("QueueID") = .RqndQueue
                                row1("RuleDistrict") = .RqndDiRule
                                row1("RuleID") = .RqndRule
                                row1("UseinRoute") = .RqndUseInRoute
                                row1("EvaluateRoute") = .RqndEvaluateRoute
                                row1("POAssign") = .RqndPoAssign
                                row1("DefReferral") = .RqndDefReferral
                                row1("AuditDate") = .RqndAuditDate
                                ' The audit time is converted through CoreRoutines.HPTimetoStr; an
                                ' exception there also discards the element.
                                row1("AuditTime") = CoreRoutines.HPTimetoStr(.RqndAuditTime)
                                row1("AuditID") = .RqndAuditId
                            End With

                            nodeDataTable.Rows.Add(row1)
                        Catch ex As Exception
                            row1 = Nothing
                        End Try
                    Next I
                End If
                Try

                    nodeDataTable.AcceptChanges()
                    ' Try to merge this new data with any data already existing in the core DataSet
                    If _AllRecords_Dataset.Tables.Contains("Table1") Then
                        _AllRecords_Dataset.Tables("Table1").Clear()
                        _AllRecords_Dataset.Tables("Table1").Merge(nodeDataTable)
                    Else
                        _AllRecords_Dataset.Tables.Add(nodeDataTable)
                    End If
                    _AllRecords_Dataset.AcceptChanges()
                Catch ex As Exception
                    ' On failure the DataSet reference becomes Nothing, which AllRecords then
                    ' returns.
                    _AllRecords_Dataset = Nothing
                End Try

                ' Raised before the status is cleared and before _IsProcessing drops, so
                ' GetAllRecords is still waiting while subscribers run.
                RaiseEvent NotifyGetAllRecordsDone()
                EntryPoint._mainForm.DisplayStatus("")

                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Done Loading Data for All Nodes", 100)

                TELTANORGlobal.CloseProgress()
                _IsProcessing = False
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Creates an empty instance; the DataSets and Hashtable come from their field initialisers,
    ''' and nothing is requested until a Get, Add, Update or Delete call.
    ''' </summary>
    Sub New()
    End Sub

End Class
