' Base Windows Forms window for maintenance screens. It holds one MaintRequest, an optional
' LinkNode and the calling object, and implements the data-form contract with overridable members
' that derived forms fill in. Construction stores the caller, node and request, which raises
' DataObjectChanged. ShowForm records the caller and sets Mode, which calls SetFormMode, then
' shows the window modally when the caller is a Form and modelessly otherwise. The window's Shown,
' FormClosing and FormClosed events are forwarded as DataFormShown, DataFormClosing and
' DataFormClosed, and the title is taken from the LinkNode when the form is shown.
Imports System.ComponentModel
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.ConstantsAndStructures

'**********************************************************
'* VirtualMaintForm is "Virtual" so vs can create a new
'* maintain form from it.
'*
'*
'**********************************************************
Public Class VirtualMaintForm
  Implements ITerminator, IDataForm, IEquatable(Of VirtualMaintForm)

#Region "IDataForm Definitions"

  Public Event DataFormClosed As IDataForm.DataFormClosedEventHandler Implements IDataForm.DataFormClosed
  Public Event DataFormClosing As IDataForm.DataFormClosingEventHandler Implements IDataForm.DataFormClosing
  Public Event DataFormShown As IDataForm.DataFormShownEventHandler Implements IDataForm.DataFormShown
  Public Event DataObjectChanged As IDataForm.DataObjectChangedEventHandler Implements IDataForm.DataObjectChanged

#End Region

#Region "IDataForm Properties"

  Private _isDirty As Boolean = False

  Private _currReferenceLinkNode As LinkNode

  Private _mode As TELTANOREnumerations.DATA_FORM_MODE

  ''' <summary>
  ''' Request this form maintains; it is what CurrDataObject returns, and it supplies both ID and
  ''' equality between forms.
  ''' </summary>
  Private _currMaintRequest As MaintRequest
  ''' <summary>
  ''' Object that opened the form; set at construction and replaced on every ShowForm call.
  ''' </summary>
  Private _currCaller As Object

  Public Property CurrCaller As Object
    Get
      Return _currCaller
    End Get
    Private Set(ByVal value As Object)
      _currCaller = value
    End Set
  End Property

  Public Property CurrReferenceLinkNode As LinkNode
    Get
      Return _currReferenceLinkNode
    End Get
    Set(ByVal value As LinkNode)
      _currReferenceLinkNode = value
    End Set
  End Property

  Public Property CurrMaintRequest As MaintRequest
    Get
      Return _currMaintRequest
    End Get
    Private Set(ByVal value As MaintRequest)
      ' The event is raised on every assignment, including the same request again or Nothing, and
      ' only from inside this class because the setter is private.
      _currMaintRequest = value
      'notify anyone listening to this form that the datasource has changed
      RaiseEvent DataObjectChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Employee record held for the form; unlike the request, changing it raises no event.
  ''' </summary>
  Private _employee As Employee.EMP_DATA

  Public Property CurrEmployee As Employee.EMP_DATA
    Get
      Return _employee
    End Get
    Set(ByVal value As Employee.EMP_DATA)
      _employee = value
    End Set
  End Property

  ''' <summary>
  ''' Shows a blocking critical message that includes the reason, then ends the process, so control
  ''' never returns to the caller.
  ''' </summary>
  Public Sub TerminateApplication(sender As Object, reason As String) Implements ITerminator.TerminateApplication
    MsgBox($"QSSNETBase is about to terminate this application. {vbCrLf} The reported cause is:{vbCrLf}{vbCrLf}{reason}", Title:="Abortive shutdown notice", Buttons:=MsgBoxStyle.Critical)
    ' Environment.Exit ends the process without going through Application.Exit, so FormClosing and
    ' FormClosed are not raised and DataFormClosing and DataFormClosed listeners are not called.
    ' The exit code is nonzero on this abortive path.
    Environment.Exit(1)
  End Sub

#End Region

#Region "IDataForm Functions"

  ''' <summary>
  ''' Parameterless construction is private and chains to the full constructor with every argument
  ''' Nothing, so outside code must pass a caller and a request.
  ''' </summary>
  Private Sub New()
    Me.New(Nothing, Nothing, Nothing)
  End Sub
  Public Sub New(sender As Object, maintReq As MaintRequest)
    Me.New(sender, Nothing, maintReq)
  End Sub

  ''' <summary>
  ''' InitializeComponent runs first so the controls exist before any property is set. The request
  ''' is assigned last, and its DataObjectChanged raise happens during construction, before any
  ''' outside handler can be attached.
  ''' </summary>
  Public Sub New(sender As Object, refNode As LinkNode, maintReq As MaintRequest)

    MyBase.New
    InitializeComponent()
    _isDirty = False
    CurrCaller = sender
    CurrReferenceLinkNode = refNode
    CurrMaintRequest = maintReq
  End Sub
  Public Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
    IsDirty = False
  End Sub

  ''' <summary>
  ''' The overridable members below have empty bodies here: functions return False and properties
  ''' return their type's default until a derived form overrides them.
  ''' </summary>
  Public Overridable Sub ClearForm() Implements IDataForm.ClearForm

  End Sub
  Public Overridable Sub CloseForm() Implements IDataForm.CloseForm

  End Sub
  Public Overridable Sub CloseForm(caller As Object) Implements IDataForm.CloseForm

  End Sub

  ''' <summary>
  ''' Exposes the request untyped for code that works only through IDataForm.
  ''' </summary>
  Public ReadOnly Property CurrDataObject As Object Implements IDataForm.CurrDataObject
    Get
      Return CurrMaintRequest
    End Get
  End Property

  Public Overridable Function DeleteData() As Boolean Implements IDataForm.DeleteData

  End Function
  Public Overridable Function DeleteData(data As Object) As Boolean Implements IDataForm.DeleteData

  End Function

  Public Overridable Sub DisplayData() Implements IDataForm.DisplayData

  End Sub
  Public Overridable Sub DisplayData(data As Object) Implements IDataForm.DisplayData

  End Sub
  Public Overridable Sub DisplayData(data As Object, mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.DisplayData

  End Sub
  Public Overridable Sub DisplayStatus(msg As String) Implements IDataForm.DisplayStatus

  End Sub
  Public Overridable Sub GetData() Implements IDataForm.GetData

  End Sub
  Public Overridable Sub GetData(parms As Object) Implements IDataForm.GetData

  End Sub

  Public Overridable Property HatchColor As Color Implements IDataForm.HatchColor
    Get

    End Get
    Set(value As Color)

    End Set
  End Property

  ''' <summary>
  ''' Keyed on the request's MaintName; with no request it returns Nothing rather than throwing.
  ''' </summary>
  Public ReadOnly Property ID As String Implements IDataForm.ID
    Get
      If Not (CurrMaintRequest Is Nothing) Then
        Return CurrMaintRequest.MaintName
      Else
        Return Nothing
      End If
    End Get
  End Property

  Public Property IsDirty As Boolean Implements IDataForm.IsDirty
    Get

    End Get
    Set(value As Boolean)

    End Set
  End Property

  Public Property Mode As TELTANOREnumerations.DATA_FORM_MODE Implements IDataForm.Mode
    Get
      Return _mode
    End Get
    Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
      ' The value is stored before SetFormMode runs, so an override reads the new Mode. Only the
      ' parameterless overload is called, not SetFormMode(mode).
      _mode = value
      SetFormMode()
    End Set
  End Property

  Public Overridable Function SaveData() As Boolean Implements IDataForm.SaveData

  End Function
  Public Overridable Function SaveData(data As Object) As Boolean Implements IDataForm.SaveData

  End Function
  Public Sub SetDirtyFlag() Implements IDataForm.SetDirtyFlag
    _isDirty = True
  End Sub

  Public Overridable Sub SetFormMode() Implements IDataForm.SetFormMode

  End Sub
  Public Overridable Sub SetFormMode(mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.SetFormMode

  End Sub

  ''' <summary>
  ''' Default entry point: shows the form in INITIAL_MODE.
  ''' </summary>
  Public Overridable Sub ShowForm(caller As Object) Implements IDataForm.ShowForm
    ShowForm(caller, TELTANOREnumerations.DATA_FORM_MODE.INITIAL_MODE)
  End Sub
  ''' <summary>
  ''' Caller and Mode are set before the window appears, so SetFormMode and the Shown handler see
  ''' them. A Form caller owns a modal dialog, and this call blocks until it closes; any other
  ''' caller, Nothing included, gets a modeless window and the call returns at once.
  ''' </summary>
  Public Overridable Sub ShowForm(caller As Object, mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.ShowForm
    CurrCaller = caller
    Me.Mode = mode
    Dim f As Form = TryCast(caller, Form)
    If f IsNot Nothing Then
      Me.ShowDialog(f)
    Else
      Me.Show()
    End If
  End Sub

  Public Overridable Function ValidateData() As Boolean Implements IDataForm.ValidateData

  End Function
  Public Overridable Function ValidateData(data As Object) As Boolean Implements IDataForm.ValidateData

  End Function
#End Region

  ''' <summary>
  ''' Two forms match when their requests compare equal with the request type's = operator; Nothing
  ''' never matches. This overloads rather than overrides Object.Equals, so it is reached only when
  ''' the argument is typed as VirtualMaintForm.
  ''' </summary>
  Public Overloads Function Equals(ByVal other As VirtualMaintForm) As Boolean Implements IEquatable(Of VirtualMaintForm).Equals
    If other Is Nothing Then Return False
    Return (Me.CurrMaintRequest = other.CurrMaintRequest)
  End Function

  Private Sub VirtualMaintForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    ' Forwards the close with the original sender and FormClosedEventArgs.
    RaiseEvent DataFormClosed(sender, e)
  End Sub

  ''' <summary>
  ''' DataFormClosing handlers run synchronously here and receive this same FormClosingEventArgs
  ''' object.
  ''' </summary>
  Private Sub VirtualMaintForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    'CANNOT cancel closing using this method. Use DataFormClosing event instead.
    RaiseEvent DataFormClosing(sender, e)
  End Sub

  Private Sub VirtualMaintForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    ' Errors from CloseProgress or from reading the node are swallowed, so DataFormShown is raised
    ' on every Shown event.
    Try
      CloseProgress()
      If Not (CurrReferenceLinkNode Is Nothing) Then
        ' The node text becomes the title only when it is non-blank after trimming: "  Orders "
        ' gives "Orders", while spaces only or Nothing trims to empty and the current title is
        ' kept.
        Dim newT As String = Trim(CurrReferenceLinkNode.Text)
        If Not String.IsNullOrEmpty(newT) Then Me.Text = newT
      End If
    Catch ex As Exception
    End Try
    RaiseEvent DataFormShown(sender, e)
  End Sub

End Class
