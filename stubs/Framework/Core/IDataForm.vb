' Stand-in for the client framework's data-form contract (TELTANORSystem.TELTANORNetBase.IDataForm) that the
' speed-link tray and the Window menu use. Those paths sit behind a flag the program holds at False, so no
' form of the program implements it; the interface is here so that they compile.
Namespace TELTANORSystem.TELTANORNetBase

    Public Interface IDataForm
        Event DataFormClosed(ByVal sender As IDataForm, ByVal emp As Object, ByVal header As String)
        ReadOnly Property Header As String
        Property IsLinked As Boolean
        Property HatchColor As Color
        ReadOnly Property CloseCancelled As Boolean
        Property ClosedBySpeedLinkTray As Boolean
        ReadOnly Property CurrentDataObject As Object
        Sub CloseForm(Optional ByVal caller As Object = Nothing)
        Sub DisplayData(ByVal data As Object)
        Sub DisplayData(ByVal data As Object, ByVal mode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
    End Interface

End Namespace
