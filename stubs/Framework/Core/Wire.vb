' Stand-in for the client framework's wire format: the line protocol that the socket proxy and the
' XDS proxy of this stand-in speak with the server stand-in (stubs/Server). One request is one line of
' tab-separated fields; the server answers with reply lines and a closing "END" line. Tabs, line breaks
' and backslashes inside a field are escaped so that fixed-width records pass unchanged.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Namespace TELTANORSystem.TELTANORNetBase

    Public NotInheritable Class Wire
        Private Sub New()
        End Sub

        Public Shared Function Escape(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Return s.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        Public Shared Function Unescape(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Dim sb As New StringBuilder(s.Length)
            Dim i As Integer = 0
            While i < s.Length
                Dim c = s(i)
                If c = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    Select Case s(i)
                        Case "t"c : sb.Append(vbTab)
                        Case "r"c : sb.Append(vbCr)
                        Case "n"c : sb.Append(vbLf)
                        Case Else : sb.Append(s(i))
                    End Select
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            Return sb.ToString
        End Function

        Public Shared Function Join(ByVal ParamArray fields() As String) As String
            Return String.Join(vbTab, fields.Select(Function(f) Escape(f)).ToArray)
        End Function

        Public Shared Function Split(ByVal line As String) As String()
            Return line.Split(CChar(vbTab)).Select(Function(f) Unescape(f)).ToArray
        End Function
    End Class

    ''' <summary>One connection to the server stand-in: sends a request line and reads the reply lines up to END.</summary>
    Public Class WireConnection
        Private ReadOnly _client As TcpClient
        Private ReadOnly _reader As StreamReader
        Private ReadOnly _writer As StreamWriter
        Private ReadOnly _lock As New Object

        Public Sub New(ByVal server As String, ByVal port As Integer)
            _client = New TcpClient(server, port)
            Dim ns = _client.GetStream()
            _reader = New StreamReader(ns, Encoding.UTF8)
            _writer = New StreamWriter(ns, New UTF8Encoding(False))
            _writer.AutoFlush = True
        End Sub

        Public Function Request(ByVal ParamArray fields() As String) As List(Of String())
            SyncLock _lock
                _writer.WriteLine(Wire.Join(fields))
                Dim replies As New List(Of String())
                Do
                    Dim line = _reader.ReadLine()
                    If line Is Nothing Then Throw New IOException("The server closed the connection.")
                    If line = "END" Then Exit Do
                    replies.Add(Wire.Split(line))
                Loop
                Return replies
            End SyncLock
        End Function

        Public Sub Close()
            Try
                _client.Close()
            Catch
            End Try
        End Sub
    End Class

End Namespace
