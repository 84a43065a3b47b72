' Stand-in for the client framework's callback contracts (TELTANORSystem.TELTANORNetBase): the program
' registers objects implementing these with TELTANORGlobal, and the socket/XDS proxies call them.
Namespace TELTANORSystem.TELTANORNetBase

    Public Interface ISocketCallback
        Sub SCK_CB_ErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String)
        Sub SCK_CB_ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Sub SCK_CB_ServerTimedOut(ByVal sender As Object)
    End Interface

    Public Interface IServerTimerCallBack
        Sub Tick()
    End Interface

    Public Interface IServerStatus
        Sub NotifyClient(ByVal sender As Object, ByVal Msg As String)
        Sub NotifyCloseProgress(ByVal sender As Object)
        Sub NotifyStartProgress(ByVal sender As Object)
        Sub NotifyProgress(ByVal sender As Object, ByVal percentage As Integer, ByVal msg As String)
    End Interface

    Public Interface ITerminator
        Sub TerminateApplication(ByVal sender As Object, ByVal reason As String)
    End Interface

    ''' <summary>Told when the settings or the requested master files have arrived from the XDS service, and when settings have been stored.</summary>
    Public Interface IXDSCallback
        Sub XDS_CB_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
        Sub XDS_CB_DoneGettingMF(ByVal sender As Object)
        Sub XDS_CB_DoneUpdatingSettings(ByVal sender As Object)
    End Interface

End Namespace
