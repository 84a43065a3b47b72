' Stand-in for the client framework's start-up (TELTANORSystem.TELTANORNetBase.TELTANORStartup): reads the
' server and user from the command line, signs in against the server stand-in, opens the client socket and
' fetches the user's XDS settings.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORStartup

        Private Shared _connection As WireConnection
        Private Shared _clientSocket As TELTANORSocketProxy

        ''' <summary>The control-center connection that sign-in, XDS and user security go through.</summary>
        Friend Shared ReadOnly Property Connection As WireConnection
            Get
                If _connection Is Nothing Then SetupQCC()
                Return _connection
            End Get
        End Property

        Public Shared ReadOnly Property ClientSocket As TELTANORSocketProxy
            Get
                Return _clientSocket
            End Get
        End Property

        ''' <summary>Starts the framework: the progress window and the data folders.</summary>
        Public Shared Sub TELTANORStartUp(ByVal showSplash As Boolean, ByVal steps As Integer, ByVal reserved As Integer)
            IO.Directory.CreateDirectory(TELTANORGlobal.TELTANORPathDataQCCUser)
        End Sub

        ''' <summary>Connects to the server named by SERVER= and PORT= and signs in the user of USER= with the session of SID=.</summary>
        Public Shared Sub SetupQCC()
            Dim args = TELTANORGlobal.CmdLineDictionary
            If args.ContainsKey("SERVER") Then TELTANORClass.Server = args("SERVER")
            TELTANORClass.Port = CInt(args("PORT"))
            TELTANORClass.SessionID = If(args.ContainsKey("SID"), args("SID"), "")
            Dim user As String = If(args.ContainsKey("USER"), args("USER"), Environment.UserName)
            If _connection IsNot Nothing Then _connection.Close()
            _connection = New WireConnection(TELTANORClass.Server, TELTANORClass.Port)
            Dim replies = _connection.Request("SESSION", user, TELTANORClass.SessionID)
            If replies.Count = 0 OrElse replies(0)(0) <> "USER" Then
                Throw New InvalidOperationException("Sign-in refused for user " & user & ": " & If(replies.Count > 0, replies(0)(1), ""))
            End If
            Dim rec = replies(0)
            TELTANORClass.UserName = rec(1)
            TELTANORClass.UserDiNo = rec(2)
            TELTANORClass.UserDiName = rec(3)
            TELTANORClass.UserYear = rec(4)
            TELTANORClass.UserSite = rec(5)
            TELTANORClass.ServerDataTypeOfSession = rec(6)
            TELTANORGlobal.ApplicationServerDataType = rec(6)
            IO.Directory.CreateDirectory(IO.Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "Data"))
        End Sub

        Friend Shared Sub CloseConnection()
            If _connection IsNot Nothing Then _connection.Close()
            _connection = Nothing
        End Sub

        ''' <summary>Opens the client socket for the task with the socket callback registered so far.</summary>
        Public Sub SetupComms(ByVal task As ServerTaskInfo, ByVal app As String, ByVal [module] As String)
            _clientSocket = New TELTANORSocketProxy("CLIENT", task, TELTANORClass.Server, TELTANORClass.Port, TELTANORGlobal.SocketCallBack)
            _clientSocket.ServerDataType = TELTANORClass.ServerDataTypeOfSession
        End Sub

        ''' <summary>Fetches the user's settings of the application/module/task and tells the XDS callback.</summary>
        Public Shared Sub GetSettings(ByVal user As String, ByVal app As String, ByVal [module] As String, ByVal task As String, ByVal section As String, ByVal b1 As Boolean, ByVal b2 As Boolean)
            Dim entries = QSSXDSProxy.LoadSettings(user, app, [module], task)
            If TELTANORGlobal.XDSCallBack IsNot Nothing Then TELTANORGlobal.XDSCallBack.XDS_CB_DoneGettingSettings(Nothing, entries)
        End Sub

    End Class

    Public Class TELTANORCommandLineParser
        Private Shared _pairs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Reads KEY=value pairs separated by commas or spaces; True when at least one pair was found.</summary>
        Public Shared Function ParseCmdLineString(ByVal cmdLine As String) As Boolean
            _pairs = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each token In cmdLine.Split(New Char() {","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim eq = token.IndexOf("="c)
                If eq > 0 Then _pairs(token.Substring(0, eq).Trim.ToUpper) = token.Substring(eq + 1).Trim
            Next
            Return _pairs.Count > 0
        End Function

        Public Shared Function GetCmdLineKeyPairs() As Dictionary(Of String, String)
            Return _pairs
        End Function
    End Class

End Namespace
