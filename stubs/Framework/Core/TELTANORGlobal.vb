' Stand-in for the client framework's global module (TELTANORSystem.TELTANORNetBase.TELTANORGlobal): the
' command line, the registered callbacks, the progress and status windows, icons and paths.
Imports System.IO

Namespace TELTANORSystem.TELTANORNetBase

    Public Module TELTANORGlobal

        Public CmdLineDictionary As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public ApplicationFriendlyName As String = ""
        Public ApplicationServerDataType As String = ""

        Friend SocketCallBack As ISocketCallback
        Friend XDSCallBack As IXDSCallback
        Friend ServerTimerCallBack As IServerTimerCallBack
        Friend ServerStatusCallBack As IServerStatus
        Friend Terminator As ITerminator

        Private ReadOnly _statusLines As New List(Of String)
        Private _progressForm As Form
        Private _progressLabel As Label
        Private _progressBar As ProgressBar

        Public Sub RegisterSocketCallBack(ByVal callback As ISocketCallback)
            SocketCallBack = callback
        End Sub

        Public Sub RegisterXDSCallBack(ByVal callback As IXDSCallback)
            XDSCallBack = callback
        End Sub

        Public Sub RegisterServerTimerCallBack(ByVal callback As IServerTimerCallBack)
            ServerTimerCallBack = callback
        End Sub

        Public Sub RegisterClientServerStatusCallBack(ByVal callback As IServerStatus)
            ServerStatusCallBack = callback
        End Sub

        Public Sub RegisterTerminator(ByVal t As ITerminator)
            Terminator = t
        End Sub

        ''' <summary>The folder of the signed-in user's data (serialized lists, grid output, logs).</summary>
        Public ReadOnly Property TELTANORPathDataQCCUser As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TELTANOR", If(TELTANORClass.UserName = "", "default", TELTANORClass.UserName))
            End Get
        End Property

        Public ReadOnly Property TELTANORPathEXE As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory
            End Get
        End Property

        ''' <summary>The framework's default for a key when the program gets no command line: the TELTANOR_key environment variable.</summary>
        Public Function GetTELTANORStringRes(ByVal key As String) As String
            Return If(Environment.GetEnvironmentVariable("TELTANOR_" & key), "")
        End Function

        ''' <summary>The framework's toolbar art is not here: every icon is the plain application icon.</summary>
        Public Function GetTELTANORIcon(ByVal name As String) As Icon
            Return New Icon(SystemIcons.Application, 24, 24)
        End Function

        ''' <summary>Shows or updates the progress window.</summary>
        Public Sub ShowProgress(ByVal title As String, ByVal message As String, ByVal percent As Integer, Optional ByVal b1 As Boolean = True, Optional ByVal b2 As Boolean = False, Optional ByVal n As Integer = 0)
            AddStatus(0, message)
            If _progressForm Is Nothing OrElse _progressForm.IsDisposed Then
                _progressForm = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(360, 90), .ShowInTaskbar = False}
                _progressLabel = New Label With {.Dock = DockStyle.Top, .Height = 24}
                _progressBar = New ProgressBar With {.Dock = DockStyle.Bottom}
                _progressForm.Controls.Add(_progressLabel)
                _progressForm.Controls.Add(_progressBar)
            End If
            _progressForm.Text = title
            _progressLabel.Text = message
            _progressBar.Value = Math.Max(0, Math.Min(100, percent))
            If Not _progressForm.Visible Then _progressForm.Show()
            _progressForm.Refresh()
        End Sub

        Public Sub CloseProgress()
            If _progressForm IsNot Nothing AndAlso Not _progressForm.IsDisposed Then _progressForm.Hide()
        End Sub

        ''' <summary>Adds a line to the client/server status list that ShowStatus shows.</summary>
        Public Sub AddStatus(ByVal group As Integer, ByVal message As String)
            _statusLines.Add(Now.ToString("HH:mm:ss") & "  " & message)
        End Sub

        ''' <summary>Shows the status lines gathered so far.</summary>
        Public Sub ShowStatus(Optional ByVal title As String = "Client server activity")
            Dim f As New Form With {.Text = title, .Size = New Size(600, 400), .StartPosition = FormStartPosition.CenterParent}
            Dim box As New ListBox With {.Dock = DockStyle.Fill}
            box.Items.AddRange(_statusLines.ToArray)
            f.Controls.Add(box)
            f.Show()
        End Sub

        ''' <summary>Signs off from the control center: closes its connection.</summary>
        Public Sub TELTANORCloseQCC()
            TELTANORStartup.CloseConnection()
        End Sub

    End Module


End Namespace
