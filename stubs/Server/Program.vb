' Server stand-in: one small program that plays the servers the client talks to (the HR server behind the
' socket proxy, the XDS master-file/settings service, sign-in, and the finance server). It listens on
' 127.0.0.1 on the port given on its command line and answers the line protocol of the framework
' stand-in (stubs/Framework/Core/Wire.vb). Its records are plain text files in its data folder.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports TELTANORSystem.TELTANORNetBase

Public Class Program

    ''' <summary>StubServer PORT [DATAFOLDER]: serves until killed. The data folder starts as a copy of the seed data.</summary>
    Public Shared Sub Main(ByVal args() As String)
        Dim port = If(args.Length > 0, CInt(args(0)), 5500)
        Dim folder = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Dim server As New Program(folder)
        server.Serve(port)
    End Sub

    Private ReadOnly _store As Store
    Private ReadOnly _handlers As New Dictionary(Of String, Func(Of Request, List(Of String())))(StringComparer.OrdinalIgnoreCase)
    Private _listener As TcpListener

    Public Sub New(ByVal folder As String)
        _store = New Store(folder)
        Services.Register(Me, _store)
        TaskCommands.Register(Me, _store)
        EmployeeCommands.Register(Me, _store)
        SubstituteCommands.Register(Me, _store)
        ReportCommands.Register(Me, _store)
        MasterfileCommands.Register(Me, _store)
        NodeCommands.Register(Me, _store)
        BatchCommands.Register(Me, _store)
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public ReadOnly Property Address As String
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Address.ToString
        End Get
    End Property

    ''' <summary>Adds the handler of a request verb, or of a task command as "APP/MODULE CMD/OPTION".</summary>
    Public Sub Handle(ByVal key As String, ByVal handler As Func(Of Request, List(Of String())))
        _handlers(key) = handler
    End Sub

    Public Sub Start(ByVal port As Integer)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _listener.Start()
        Dim t As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub Serve(ByVal port As Integer)
        Start(port)
        Console.WriteLine("StubServer listening on 127.0.0.1:" & Me.Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub [Stop]()
        _listener.Stop()
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient
            Try
                client = _listener.AcceptTcpClient()
            Catch
                Exit Do
            End Try
            Dim t As New Thread(Sub() ServeClient(client)) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Sub ServeClient(ByVal client As TcpClient)
        Using client
            Dim ns = client.GetStream()
            Dim reader As New StreamReader(ns, Encoding.UTF8)
            Dim writer As New StreamWriter(ns, New UTF8Encoding(False)) With {.AutoFlush = False}
            Do
                Dim line As String
                Try
                    line = reader.ReadLine()
                Catch
                    Exit Do
                End Try
                If line Is Nothing Then Exit Do
                Dim replies As List(Of String())
                Try
                    replies = Dispatch(Wire.Split(line))
                Catch ex As Exception
                    replies = New List(Of String()) From {New String() {"ERR", "99", ex.Message}}
                End Try
                For Each r In replies
                    writer.WriteLine(Wire.Join(r))
                Next
                writer.WriteLine("END")
                writer.Flush()
            Loop
        End Using
    End Sub

    ''' <summary>Answers one request: a verb (SESSION, XDSGET, ...) or a TASK command.</summary>
    Public Function Dispatch(ByVal fields() As String) As List(Of String())
        Dim req As New Request(fields)
        Dim key = If(req.Verb = "TASK", req.App & "/" & req.Module & " " & req.Cmd & "/" & req.Opt, req.Verb)
        Dim handler As Func(Of Request, List(Of String())) = Nothing
        SyncLock _store
            If _handlers.TryGetValue(key, handler) Then Return handler(req)
        End SyncLock
        If req.Verb = "TASK" Then
            Return New List(Of String()) From {Request.Reply(req, "04", "UNKNOWN COMMAND " & key)}
        End If
        Return New List(Of String()) From {New String() {"ERR", "98", "Unknown request " & key}}
    End Function

End Class

''' <summary>One request line, with the task fields named when the verb is TASK.</summary>
Public Class Request
    Public ReadOnly Fields As String()

    Public Sub New(ByVal f As String())
        Fields = f
    End Sub

    Public Function Field(ByVal i As Integer) As String
        Return If(i < Fields.Length, Fields(i), "")
    End Function

    Public ReadOnly Property Verb As String
        Get
            Return Field(0)
        End Get
    End Property
    Public ReadOnly Property App As String
        Get
            Return Field(1)
        End Get
    End Property
    Public ReadOnly Property [Module] As String
        Get
            Return Field(2)
        End Get
    End Property
    Public ReadOnly Property Cmd As String
        Get
            Return Field(4)
        End Get
    End Property
    Public ReadOnly Property Opt As String
        Get
            Return Field(5)
        End Get
    End Property
    Public ReadOnly Property Status As String
        Get
            Return Field(6)
        End Get
    End Property
    Public ReadOnly Property Data As String
        Get
            Return Field(10)
        End Get
    End Property
    Public ReadOnly Property User As String
        Get
            Return Field(11)
        End Get
    End Property

    ''' <summary>A reply line to a task command: status 01-06, record number, record count and data.</summary>
    Public Shared Function Reply(ByVal req As Request, ByVal status As String, ByVal data As String, Optional ByVal num As Integer = 0, Optional ByVal count As Integer = 0) As String()
        Return New String() {"R", req.Cmd, req.Opt, status, num.ToString("0000"), count.ToString("0000"), data}
    End Function

    ''' <summary>The usual answer to a query: 01, one 02 per record, 03 (or 04 when there is none).</summary>
    Public Shared Function RecordSet(ByVal req As Request, ByVal records As IEnumerable(Of String), Optional ByVal noneMessage As String = "NO RECORDS FOUND") As List(Of String())
        Dim list = records.ToList
        Dim result As New List(Of String())
        If list.Count = 0 Then
            result.Add(Reply(req, "04", noneMessage))
            Return result
        End If
        result.Add(Reply(req, "01", "", 0, list.Count))
        For i = 0 To list.Count - 1
            result.Add(Reply(req, "02", list(i), i + 1, list.Count))
        Next
        result.Add(Reply(req, "03", "", list.Count, list.Count))
        Return result
    End Function
End Class
