' Stand-in for the client framework's socket proxy (TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy):
' sends a task command to the server (the server stand-in in stubs/Server) and hands each reply to the
' ISocketCallback the socket was made with, as the framework's message header and status.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORSocketProxy

        ''' <summary>The header of one reply: command, option, status (01-06), record number and record count.</summary>
        Public Structure MessageHeaderNET
            Public strCmd As String
            Public strOption As String
            Public strStatus As String
            Public strNum As String
            Public strRec As String
            Public strNum_Recs As String
            Public strRec_Size As String
        End Structure

        ''' <summary>The reply status: 01 start of a result set, 02 a record, 03 done, 04 error/none found, 05 warning, 06 status.</summary>
        Public Enum ServerRequestStatus
            Preprocessing = 1
            Confirmation = 2
            StatusRecord = 3
            NoRecordsFound = 4
            Warning = 5
            Status = 6
        End Enum

        Private ReadOnly _name As String
        Private ReadOnly _connection As WireConnection
        Private ReadOnly _callback As ISocketCallback

        Public Property TaskInfo As ServerTaskInfo
        Public Property CommandInfo As ServerCommandInfo
        Public Property ServerDataType As String = ""

        Friend Sub New(ByVal name As String, ByVal task As ServerTaskInfo, ByVal server As String, ByVal port As Integer, ByVal callback As ISocketCallback)
            _name = name
            TaskInfo = task
            _callback = callback
            _connection = New WireConnection(server, port)
        End Sub

        Friend ReadOnly Property Connection As WireConnection
            Get
                Return _connection
            End Get
        End Property

        ''' <summary>Opens another socket to the server of another module (e.g. the finance server) with its own callback.</summary>
        Public Shared Function GetAdditionalSocket(ByVal name As String, ByVal task As ServerTaskInfo, ByVal server As String, ByVal port As String, ByVal callback As ISocketCallback) As TELTANORSocketProxy
            Dim proxy As New TELTANORSocketProxy(name, task, server, CInt(port), callback)
            proxy.ServerDataType = TELTANORClass.ServerDataTypeOfSession
            Return proxy
        End Function

        Public Sub SendCommand(ByVal cmd As ServerCommandInfo)
            SendCommand(cmd.TaskInfo, cmd)
        End Sub

        ''' <summary>Sends the command and passes every reply to the callback before it returns.</summary>
        Public Sub SendCommand(ByVal task As ServerTaskInfo, ByVal cmd As ServerCommandInfo)
            Dim replies As List(Of String())
            Try
                replies = _connection.Request("TASK", task.Task_App, task.Task_Module, task.Task_Task,
                                              cmd.Command, cmd.Option, cmd.Status, cmd.Flag,
                                              cmd.NumberOfRecords, cmd.RecordSize, cmd.Data,
                                              TELTANORClass.UserName, TELTANORClass.SessionID)
            Catch ex As Exception
                If _callback IsNot Nothing Then _callback.SCK_CB_ServerTimedOut(Me)
                Return
            End Try
            ' The record size is the set's: a closing reply without data (03, 04) keeps the size of the
            ' records before it, as the callers cut the cached records by it.
            Dim recSize As String = "0000"
            For Each reply In replies
                If _callback Is Nothing Then Exit For
                If reply(0) = "ERR" Then
                    Dim errNum As Integer = CInt(Val(reply(1)))
                    _callback.SCK_CB_ErrorInfo(Me, errNum, reply(2))
                    Continue For
                End If
                Dim mh As New MessageHeaderNET
                mh.strCmd = reply(1)
                mh.strOption = reply(2)
                mh.strStatus = reply(3)
                mh.strNum = reply(4)
                mh.strRec = reply(5)
                mh.strNum_Recs = reply(5)
                ' A reply may name its record size (8th field); otherwise the record is the whole data.
                If reply.Length > 7 Then
                    recSize = reply(7)
                ElseIf reply(6).Length > 0 Then
                    recSize = reply(6).Length.ToString("0000")
                End If
                mh.strRec_Size = recSize
                _callback.SCK_CB_ProcessCommand(Me, mh, reply(6), CType(CInt(Val(mh.strStatus)), ServerRequestStatus))
            Next
        End Sub

        ''' <summary>Replies are handed over before SendCommand returns, so there is no pending reply to reset.</summary>
        Public Sub ResetServerRespondFlag(ByVal value As Boolean)
        End Sub

    End Class

End Namespace
