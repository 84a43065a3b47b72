' Declares what a data-entry form must offer: showing and closing it, loading, displaying,
' validating, saving and deleting a data object, tracking unsaved edits through a dirty flag, and
' switching DATA_FORM_MODE modes. Most operations come as a parameterless overload plus one that
' takes an explicit object or mode.
Imports TELTANORSystem.ConstantsAndStructures

Public Interface IDataForm

#Region "Module Events"
    Sub ShowForm(ByVal caller As Object)
    Sub ShowForm(ByVal caller As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)
    Sub CloseForm()
    Sub CloseForm(ByVal caller As Object)
    Sub DisplayData()
    Sub DisplayData(ByVal data As Object)
    Sub DisplayData(ByVal data As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)
    Sub SetFormMode()
    Sub SetFormMode(ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)
    Sub DisplayStatus(ByVal msg As String)
    Sub ClearForm()
    Sub ClearDirtyFlag()
    Sub SetDirtyFlag()
    Sub GetData()
    Sub GetData(ByVal parms As Object)
    Function SaveData() As Boolean
    Function SaveData(ByVal data As Object) As Boolean
    Function ValidateData() As Boolean
    Function ValidateData(ByVal data As Object) As Boolean
    Function DeleteData() As Boolean
    Function DeleteData(ByVal data As Object) As Boolean

#End Region

#Region "Module Attributes"
    Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
    Property IsDirty() As Boolean
    ReadOnly Property ID() As String
    Property HatchColor() As System.Drawing.Color
    ReadOnly Property CurrDataObject() As Object

    Event DataObjectChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Event DataFormShown(ByVal sender As Object, ByVal e As System.EventArgs)
    Event DataFormClosed(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Unlike DataFormClosed, this event carries FormClosingEventArgs, whose Cancel property lets a
    ''' handler stop the close.
    ''' </summary>
    Event DataFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
#End Region
End Interface
