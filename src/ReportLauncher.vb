Imports QSSNETBase
Imports System.Collections.Generic
Imports QSSNETControls
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Sends one report request at a time to the server and makes the caller wait by pumping messages
''' until ProcessRequestReport or HandleTimeout clears _IsProcessing. The shared result, the current
''' command, option and status, and the flag are all Shared, so concurrent callers are serialized by
''' the wait loops.
''' </summary>
Public Class ReportLauncher
    ''' <summary>
    ''' Filled in by ProcessRequestReport as replies arrive; a "04" reply replaces the object
    ''' instead of updating it.
    ''' </summary>
    Shared _requestReportResult As ReportRequestResponse
    Public Shared Function RequestReport(ByRef SearchSocket As TELTANORSocketProxy, Spec As IReportRequestParms, ByVal cmd As String, ByVal opt As String, ByVal status As String) As ReportRequestResponse
        While _IsProcessing : Application.DoEvents() : End While ' Let any prior incarnation of itself finish.
        ' Stored so ProcessRequestReport can ignore replies for other commands or options; status
        ' is stored but not compared.
        CurrCmd = cmd
        CurrOpt = opt
        CurrStatus = status
        _requestReportResult = New ReportRequestResponse
        Dim strAddInfo = ""
        strAddInfo = Spec.ToString
        ' Caching is turned off and the records are reset before the handlers are attached, so
        ' earlier data cannot leak into this request's reply.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        ' Attached on every call; ProcessRequestReport detaches it on a final status or an
        ' exception, and HandleTimeout detaches it on a timeout.
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' Set before sending, so a reply handled before the wait loop starts cannot have its False
        ' overwritten.
        _IsProcessing = True
        Dim TaskReq As TELTANORDataStructures.ServerTaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        EntryPoint._MySocketProxy.SendCommand(TaskReq, New TELTANORDataStructures.ServerCommandInfo(TaskReq, cmd, opt, status, "Y", strAddInfo))
        ' The only ways out are a handler clearing the flag; DoEvents keeps the UI responsive
        ' meanwhile.
        While _IsProcessing : Application.DoEvents() : End While
        ' Needed here because ProcessRequestReport detaches only the command handler; removing a
        ' handler that is not attached does nothing in VB.
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' After a timeout, IsOK is False and ErrMsg is Nothing, so ToString reports the
        ' unexpected-error text.
        Return _requestReportResult
    End Function

    ''' <summary>
    ''' Acts only on replies whose command and option match the current request. Status "01" is
    ''' ignored. "02" adds job script lines and keeps waiting. "03" records success with the trimmed
    ''' job number. "04" records failure with the trimmed message. Any other status, or an
    ''' exception, just stops the wait, leaving the result as it was.
    ''' </summary>
    Private Shared Sub ProcessRequestReport(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If ((MH.strCmd = CurrCmd) And (MH.strOption = CurrOpt)) Then
            ' The chunk width is 72 by default and 128 when the server data type is "QDBI"; each
            ' returned piece is appended as its own line.
            Dim lenStrInfo As Integer = 72
            Try
                Select Case MH.strStatus
                    Case "01"
                    Case "02"
                        Dim JobScriptStringArray As String() = Nothing
                        If EntryPoint._MySocketProxy.ServerDataType = "QDBI" Then
                            lenStrInfo = 128
                        End If
                        If Not (strInfo Is Nothing) Then JobScriptStringArray = modGlobal.SplitStringIntoFixedSizeStringArray(strInfo, lenStrInfo)
                        ' A Nothing or empty payload simply keeps waiting for later messages.
                        If JobScriptStringArray Is Nothing OrElse JobScriptStringArray.Length < 1 Then
                            Exit Sub
                        End If
                        For Each s As String In JobScriptStringArray : _requestReportResult.JobScriptInfo.AppendLine(s) : Next
                    Case "03"
                        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
                        With _requestReportResult
                            .IsOK = True : .JobNumber = Trim(strInfo) : .ErrMsg = Nothing
                        End With
                        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
                        _IsProcessing = False
                    Case "04"
                        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
                        ' Replacing the object discards any job script lines gathered from earlier
                        ' "02" replies.
                        _requestReportResult = New ReportRequestResponse(False, Nothing, Trim(strInfo))
                        _IsProcessing = False
                    Case Else
                        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
                        _IsProcessing = False
                End Select
            Catch ex As Exception
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
                _IsProcessing = False
            End Try
        End If
    End Sub

    Public Class ReportRequestResponse
        Private _isOK As Boolean = False
        Private _JobNumber As String = Nothing
        Private _jobScriptLines As New System.Text.StringBuilder()
        Private _errMsg As String = Nothing

        Public Sub New()
            MyClass.New(False, Nothing)
        End Sub

        Public Sub New(ok As Boolean, jobNo As String)
            MyClass.New(ok, jobNo, Nothing)
        End Sub

        ''' <summary>
        ''' Every shorter constructor ends here, so a default response has IsOK False and both
        ''' strings Nothing.
        ''' </summary>
        Public Sub New(ok As Boolean, jobNo As String, errMsg As String)
            MyClass.IsOK = ok
            Try
                MyClass.JobNumber = jobNo
            Catch ex As Exception

            End Try
            MyClass.ErrMsg = errMsg
        End Sub

        Public Property ErrMsg() As String
            Get
                Return _errMsg
            End Get
            Set(value As String)
                _errMsg = value
            End Set
        End Property

        Public Property IsOK() As Boolean
            Get
                Return _isOK
            End Get
            Set(value As Boolean)
                _isOK = value
            End Set
        End Property

        Public Property JobNumber() As String
            Get
                Return _JobNumber
            End Get
            Set(value As String)
                _JobNumber = value
            End Set
        End Property

        Public Property JobScriptInfo() As System.Text.StringBuilder
            Get
                Return _jobScriptLines
            End Get
            Set(value As System.Text.StringBuilder)
                _jobScriptLines = value
            End Set
        End Property

        ''' <summary>
        ''' Checks success first, then whether an error message exists. A failure with no message,
        ''' such as after a timeout, gets the generic text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim S As String = Nothing
            If IsOK Then
                S = "Report request processed successfully. Job No: " + JobNumber
            ElseIf String.IsNullOrEmpty(ErrMsg) Then
                S = "Unexpected error in processing report request"
            Else
                S = "Report request failed. (" + ErrMsg + ")"
            End If
            Return S
        End Function
    End Class

    ''' <summary>
    ''' Keyed by ReportRequest, so lookups depend on that type's Equals and GetHashCode; only code
    ''' inside this class can replace the dictionary itself.
    ''' </summary>
    Private Shared _currLaunchedReportsDictionary As New Dictionary(Of ReportRequest, VirtualReportForm)
    Public Shared Property CurrLaunchedReportsDictionary() As Dictionary(Of ReportRequest, VirtualReportForm)
        Get
            Return _currLaunchedReportsDictionary
        End Get
        Private Set(value As Dictionary(Of ReportRequest, VirtualReportForm))
            _currLaunchedReportsDictionary = value
        End Set
    End Property

    ''' <summary>
    ''' The name is compared in upper case, so "stt120" also matches. STT110 through STT180 all open
    ''' frmSTT110 and differ only in the title option; a Nothing request or an unknown name returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetReportForm(sender As Object, refNode As LinkNode, RReq As ReportRequest) As VirtualReportForm
        If RReq Is Nothing Then Return Nothing
        Select Case RReq.RepName.ToUpper
            Case "STT110"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.SUBSTITUTE_DAILY_RECORD)
            Case "STT120"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.SCHOOL_BUSINESS)
            Case "STT130"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT)
            Case "STT140"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT)
            Case "STT150"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER)
            Case "STT160"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY)
            Case "STT170"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.YEAR_END_ROLLOVER_SUBSTITUTE_LISTING)
            Case "STT180"
                Return New frmSTT110(sender, refNode, RReq, frmSTT110.ReportTitleOption.SUBSTITUTE_NAME_UPDATE)

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Each removal has its own Try so a failure in the first cannot skip the second. Clearing the
    ''' flag then ends RequestReport's wait with whatever result was built so far.
    ''' </summary>
    Private Shared Sub HandleTimeout(sender As Object)
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRequestReport
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        _IsProcessing = False
    End Sub

    Private Shared _currCmd As String
    ''' <summary>
    ''' The private setters mean only RequestReport changes these, once at the start of each
    ''' request.
    ''' </summary>
    Public Shared Property CurrCmd() As String
        Get
            Return _currCmd
        End Get
        Private Set(value As String)
            _currCmd = value
        End Set
    End Property

    Private Shared _currOpt As String
    Public Shared Property CurrOpt() As String
        Get
            Return _currOpt
        End Get
        Private Set(value As String)
            _currOpt = value
        End Set
    End Property

    Private Shared _currStatus As String
    Public Shared Property CurrStatus() As String
        Get
            Return _currStatus
        End Get
        Private Set(value As String)
            _currStatus = value
        End Set
    End Property

    ''' <summary>
    ''' True from just before the command is sent until a final reply, an exception or a timeout. It
    ''' also makes a second RequestReport call wait before it overwrites the shared state.
    ''' </summary>
    Private Shared _IsProcessing As Boolean = False
End Class
