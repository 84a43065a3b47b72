Imports TELTANORSystem.TELTANORNetBase
''' <summary>
''' Receives the XDS service's completions from the framework and raises them as events for the
''' start-up code and the forms.
''' </summary>
Public Class MyXDSCallBack
    Implements IXDSCallback

    Public Event DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)
    Public Event DoneGettingMF(ByVal sender As Object)
    Public Event DoneUpdatingSettings(ByVal sender As Object)

    Public Sub XDS_CB_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET) Implements IXDSCallback.XDS_CB_DoneGettingSettings
        RaiseEvent DoneGettingSettings(sender, settingsEntry)
    End Sub

    Public Sub XDS_CB_DoneGettingMF(ByVal sender As Object) Implements IXDSCallback.XDS_CB_DoneGettingMF
        RaiseEvent DoneGettingMF(sender)
    End Sub

    ''' <summary>
    ''' Raised after QSSXDSProxy.UpdateSettings has been stored; frmMain and frmEmployeeLookup reload
    ''' the settings on it.
    ''' </summary>
    Public Sub XDS_CB_DoneUpdatingSettings(ByVal sender As Object) Implements IXDSCallback.XDS_CB_DoneUpdatingSettings
        RaiseEvent DoneUpdatingSettings(sender)
    End Sub
End Class
