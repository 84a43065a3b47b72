' Sends one command built from a CommandKey to the server over a socket proxy, then blocks while
' pumping Windows messages until a reply, error or timeout event arrives. GetData attaches
' ProcessData, ProcessErrorData and HandleTimeout to _SocketCallBack, sends the command, and then
' loops on the Shared _IsProcessing flag that these handlers clear. ProcessData either hands the
' status to the send delegates or splits the cached records and passes them to the insert
' delegates. Callers set CommandKey, the delegates and the data action before each GetData,
' because GetData clears the command key and insert delegates when it finishes. The wait flag and
' the socket are Shared, so all instances use one socket and one wait state.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.ConstantsAndStructures
Public Class DataprocessorX

    Private _ParentForm As IDataForm
    Private _CommandKey As CommandKey
    Private _InsertRecordDelegate As InsertRecordDelegate
    Dim _SendRecDelegate As SendRecordDelegate
    Dim _InsertRecordMessageDelegate As InsertRecordsMessageDelegate
    Private _UseDynamicBuffer As Boolean
    Private _DatAction As DataActions = DataActions.RetrieveData
    ''' <summary>
    ''' Maps a two-character field code to that field's length; it is consulted only when
    ''' UseDynamicBuffer is True.
    ''' </summary>
    Private _PositionLenDict As New Dictionary(Of String, Int32)
    ''' <summary>
    ''' Shared across instances. While it is True, GetData keeps looping on Application.DoEvents.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    Private Shared _IsSearching As Boolean
    Private Shared _WaitingForPerPay As Boolean
    ''' <summary>
    ''' Shared, so each constructor call replaces the socket used by every instance.
    ''' </summary>
    Private Shared _SearchSocket As TELTANORSocketProxy
    Private _RecordTracker As RecordNumberOf
    Private _SendRecMessageDelegate As SendRecordMessageDelegate
    Enum DataActions
        RetrieveData
        SendData
    End Enum

    ''' <summary>
    ''' InsertRecDelegate may be Nothing and be set later through InsertRecordDelegate.
    ''' </summary>
    Sub New(ByVal ck As CommandKey, ByVal InsertRecDelegate As InsertRecordDelegate, ByRef SSocket As TELTANORSocketProxy)
        _CommandKey = ck
        _InsertRecordDelegate = InsertRecDelegate
        _SearchSocket = SSocket
        _UseDynamicBuffer = False
    End Sub

    ''' <summary>
    ''' Takes the same path as GetData. Whether the reply goes to the send delegates depends on the
    ''' action set with SetDatAction.
    ''' </summary>
    Public Sub SaveData()
        GetData()
    End Sub
    Public Sub SetDatAction(ByVal value As DataActions)
        _DatAction = value
    End Sub
    Public Sub GetData()
        ' Cached records from any earlier request are cleared so that ProcessData sees only this
        ' reply.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessData
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyErrorInfo, AddressOf ProcessErrorData
        ' With CK_BypassWait set, the wait loop is skipped and the handlers are removed right
        ' after sending, so the reply is not processed by this instance.
        _IsProcessing = (Not _CommandKey.CK_BypassWait)
        _mainForm.DisplayStatus("Sending query to server..")
        _SearchSocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo(_CommandKey.CK_TaskApp, _
              _CommandKey.CK_TaskModule, _
              _CommandKey.CK_TaskTask)
        Dim ci As TELTANORDataStructures.ServerCommandInfo
        ci = New TELTANORDataStructures.ServerCommandInfo(_SearchSocket.TaskInfo, _
                                                    _CommandKey.CK_Command, _
                                                    _CommandKey.CK_Option, _
                                                    _CommandKey.CK_ipStatus, _
                                                    _CommandKey.CK_ipEncrypt, _
                                                    _CommandKey.CK_Key)
        ' Record count and record size are added to the command only with input status 02.
        If _CommandKey.CK_ipStatus = "02" Then
            ci.NumberOfRecords = GetFixedLengthString(_CommandKey.CK_NumberofRecords.ToString, 4, "0"c, False)
            ci.RecordSize = GetFixedLengthString(_CommandKey.CK_RecordSize, 4, "0"c, False)
        End If
        With _SearchSocket
            .CommandInfo = ci
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        _mainForm.DisplayStatus("Query sent waiting for server..")
        SetFormDisplayStatus(_ParentForm, "Query sent waiting for server..")
        ' The loop ends only when ProcessData, ProcessErrorData or HandleTimeout clears the flag.
        While _IsProcessing
            Application.DoEvents()
        End While
        ' ProcessData or HandleTimeout may already have removed some handlers. The error handler
        ' is removed only here.
        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessData
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
            RemoveHandler _SocketCallBack.NotifyErrorInfo, AddressOf ProcessErrorData
        Catch ex As Exception
        End Try

        ' Clearing these makes callers supply a new command key and insert delegate before the
        ' next GetData. The send delegates are left in place.
        Me.CommandKey = Nothing
        _InsertRecordMessageDelegate = Nothing
        Me.InsertRecordDelegate = Nothing
    End Sub
    ''' <summary>
    ''' Server error path: records are passed as Nothing with found False, then the receive and
    ''' timeout handlers are detached and the wait is released.
    ''' </summary>
    Private Sub ProcessErrorData(ByVal sender As Object, ByRef lngErrorNum As Int32, ByVal strError As String)
        Static _errorAdded As Boolean
        _mainForm.DisplayStatus(_CommandKey.CK_StatusMessageFail)
        AddStatus(0, strError)
        _errorAdded = True
        Dim records() As String = Nothing
        If _InsertRecordDelegate IsNot Nothing Then
            _InsertRecordDelegate.Invoke(records, False)
        End If
        _errorAdded = True
        remAccumEventHandels()
        _IsProcessing = False
    End Sub

    ' Search Event to handle receive event from server
    Private Sub ProcessData(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Static _errorAdded As Boolean
        Dim f As Boolean
        Dim records As String() = Nothing
        Dim newRecords As String() = Nothing
        Dim newIntRecSize As Integer = _CommandKey.CK_BufferSize
        ' Send replies pass only the server status, plus strInfo when the message form is set. The
        ' Finally detaches the handlers and ends the wait even if a delegate throws, and any
        ' exception is discarded.
        If _DatAction = DataActions.SendData Then
            Try
                If _SendRecMessageDelegate IsNot Nothing Then
                    _SendRecMessageDelegate(MH.strStatus, strInfo)
                ElseIf _SendRecDelegate IsNot Nothing Then
                    _SendRecDelegate(MH.strStatus)
                End If

            Catch ex As Exception
            Finally
                _errorAdded = True
                remAccumEventHandels()
                _IsProcessing = False
            End Try

            Return
        End If
        If Not _errorAdded Then
            _errorAdded = False
        End If
        f = (CInt(MH.strRec_Size) <> 0)
        Select Case MH.strStatus
            ' Status 03 shows the success message and delivers data; 04 shows the failure message.
            Case "03"
                Dim bFound As Boolean = False
                For Each value As String In _SocketCallBack.Records
                    If value IsNot Nothing Then
                        bFound = True
                        Exit For
                    End If
                Next
                ' No non-Nothing record was cached, so the delegates get Nothing with found True.
                ' A caller must therefore treat an empty array as no data.
                If Not bFound Then
                    _IsProcessing = False
                    If _InsertRecordMessageDelegate IsNot Nothing Then
                        _InsertRecordMessageDelegate.Invoke(newRecords, strInfo.Trim, True)
                    ElseIf _InsertRecordDelegate IsNot Nothing Then
                        _InsertRecordDelegate.Invoke(newRecords, True)
                    End If

                    remAccumEventHandels()
                    Return
                End If
                records = _SocketCallBack.Records
                If _UseDynamicBuffer Then
                    Dim val As String
                    Dim colStruct As String() = Nothing
                    Dim intsize As Int32
                    Dim extract As String
                    ' Each record is a run of fields, each starting with a two-character code
                    ' whose length comes from _PositionLenDict. Fields from all records are
                    ' flattened into one colStruct array. Example: with {"AB",5} and a record
                    ' "AB123CD", "AB123" is taken; then "CD" is not in the dictionary, and Exit
                    ' For stops parsing this record and all later ones.
                    For j As Integer = LBound(records) To UBound(records)
                        Do While records(j) IsNot Nothing AndAlso records(j).Length > 0
                            extract = Mid$(records(j), 1, 2)
                            ' A code with fewer than two non-blank characters discards the rest of
                            ' the record.
                            If extract.Trim.Length < 2 Then
                                records(j) = ""
                            Else
                                If _PositionLenDict.ContainsKey(extract) Then
                                    intsize = _PositionLenDict(extract)
                                Else
                                    Exit For
                                End If
                                ' A field length longer than what remains takes just the
                                ' remainder.
                                If intsize > records(j).Length Then
                                    intsize = records(j).Length
                                End If
                                val = Mid$(records(j), 1, intsize)
                                If intsize <> records(j).Length Then
                                    records(j) = records(j).Remove(0, intsize)
                                Else
                                    records(j) = ""
                                End If
                                If colStruct Is Nothing Then
                                    ReDim colStruct(0)
                                Else
                                    ReDim Preserve colStruct(colStruct.Length)
                                End If
                                colStruct(colStruct.Length - 1) = val
                            End If
                        Loop
                    Next j
                    newRecords = colStruct
                Else
                    ' With a record header, the count is read from the first record, and the
                    ' header plus anything before it is cut off. Example: StartIndex 0 and Length
                    ' 4 turn "0002ABC" into Count 2 and leave "ABC".
                    If _RecordTracker.UseRecordHeader Then
                        _RecordTracker.Count = CType(records(0).Substring(RecordTracker.StartIndex, RecordTracker.Length), Integer)
                        records(0) = records(0).Substring(RecordTracker.StartIndex + RecordTracker.Length)
                    End If
                    ' A CK_BufferSize above zero means fixed-length records, cut apart by
                    ' SplitRecords. Otherwise the cached strings are passed as they are.
                    If newIntRecSize > 0 Then
                        newRecords = SplitRecords(records, newIntRecSize)
                    Else
                        newRecords = records
                    End If
                End If
                ' When the message delegate is set, it is used instead of the plain insert
                ' delegate; only one of them is called.
                If _InsertRecordMessageDelegate IsNot Nothing Then
                    _InsertRecordMessageDelegate.Invoke(newRecords, strInfo.Trim, True)
                ElseIf _InsertRecordDelegate IsNot Nothing Then
                    _InsertRecordDelegate.Invoke(newRecords, True)
                End If
                _mainForm.DisplayStatus(_CommandKey.CK_StatusMessageSuccess)
                remAccumEventHandels()
            ' Failure: the server text is logged with AddStatus, and the delegates get Nothing
            ' with found True.
            Case "04"
                _mainForm.DisplayStatus(_CommandKey.CK_StatusMessageFail)
                AddStatus(0, strInfo)
                _errorAdded = True
                If _InsertRecordMessageDelegate IsNot Nothing Then
                    _InsertRecordMessageDelegate.Invoke(newRecords, strInfo.Trim, True)
                ElseIf _InsertRecordDelegate IsNot Nothing Then
                    _InsertRecordDelegate.Invoke(newRecords, True)
                End If

                _errorAdded = True
                remAccumEventHandels()
        End Select
        ' Reached for 03, 04 and any other status. Any other status ends the wait without calling
        ' a delegate or detaching handlers.
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Detaches only the receive and timeout handlers; the error handler stays attached until
    ''' GetData removes it.
    ''' </summary>
    Private Sub remAccumEventHandels()
        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessData
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' A timeout ends the wait without calling any delegate, so callers see no callback at all. It
    ''' also clears the Shared search flags.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)

        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessData
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
        End Try
        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
        End Try
        _WaitingForPerPay = False
        _IsSearching = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Server timed out")
        Try
            CloseProgress()
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Public Property RecordTracker() As RecordNumberOf
        Get
            Return _RecordTracker
        End Get
        Set(ByVal Value As RecordNumberOf)
            _RecordTracker = Value
        End Set
    End Property
    Delegate Sub SendRecordMessageDelegate(ByVal Status As String, ByVal strInfo As String)
    Public Property SendRecMessageDelegate() As SendRecordMessageDelegate
        Get
            Return _SendRecMessageDelegate
        End Get
        Set(ByVal Value As SendRecordMessageDelegate)
            _SendRecMessageDelegate = Value
        End Set
    End Property
    Delegate Sub SendRecordDelegate(ByVal Status As String)
    Public Property SendRecDelegate() As SendRecordDelegate
        Get
            Return _SendRecDelegate
        End Get
        Set(ByVal Value As SendRecordDelegate)
            _SendRecDelegate = Value
        End Set
    End Property

    Public Property UseDynamicBuffer() As Boolean
        Get
            Return _UseDynamicBuffer
        End Get
        Set(ByVal Value As Boolean)
            _UseDynamicBuffer = Value
        End Set
    End Property
    Public Property PositionLenDict() As Dictionary(Of String, Integer)
        Get
            Return _PositionLenDict
        End Get
        Set(ByVal Value As Dictionary(Of String, Integer))
            _PositionLenDict = Value
        End Set
    End Property
    ''' <summary>
    ''' Used only for the waiting status text in GetData.
    ''' </summary>
    Public WriteOnly Property ParentForm() As IDataForm
        Set(ByVal Value As IDataForm)
            _ParentForm = Value
        End Set
    End Property

    Public WriteOnly Property InsertRecordDelegate() As InsertRecordDelegate
        Set(ByVal Value As InsertRecordDelegate)
            _InsertRecordDelegate = Value
        End Set
    End Property
    ''' <summary>
    ''' Takes precedence over InsertRecordDelegate in ProcessData and also receives the server's
    ''' trimmed info text.
    ''' </summary>
    Public WriteOnly Property InsertRecordMessDelegate() As InsertRecordsMessageDelegate
        Set(ByVal Value As InsertRecordsMessageDelegate)
            _InsertRecordMessageDelegate = Value
        End Set
    End Property

    ''' <summary>
    ''' GetData clears this after each request.
    ''' </summary>
    Public WriteOnly Property CommandKey() As CommandKey
        Set(ByVal Value As CommandKey)
            _CommandKey = Value
        End Set
    End Property

End Class
