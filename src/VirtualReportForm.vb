' Base Windows Forms window for report screens. It carries one ReportRequest, an optional LinkNode
' and the object that opened it, and implements the data-form contract through overridable members
' for derived report forms. The constructor records caller, node and request, and the request
' assignment raises DataObjectChanged. ShowForm stores the caller, sets Mode so that SetFormMode
' runs, and then opens the window as a dialog owned by a Form caller or as a modeless window
' otherwise. Native show and close events are re-raised as the DataForm events, and the first show
' may retitle the window from the node.
Imports System.ComponentModel
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.ConstantsAndStructures

'**********************************************************
'* VirtualReportForm is "Virtual" so vs can create a new
'* report form from it.
'*
'*
'**********************************************************
Public Class VirtualReportForm
  Implements ITerminator, IDataForm, IEquatable(Of VirtualReportForm)

  'implement IDataForm and ITerminator

#Region "IDataForm Definitions"

  Public Event DataFormClosed As IDataForm.DataFormClosedEventHandler Implements IDataForm.DataFormClosed
  Public Event DataFormClosing As IDataForm.DataFormClosingEventHandler Implements IDataForm.DataFormClosing
  Public Event DataFormShown As IDataForm.DataFormShownEventHandler Implements IDataForm.DataFormShown
  Public Event DataObjectChanged As IDataForm.DataObjectChangedEventHandler Implements IDataForm.DataObjectChanged

#End Region

#Region "IDataForm Properties"

  Private _isDirty As Boolean = False

  Private _currReferenceLinkNode As LinkNode

  Private _mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE

  ''' <summary>
  ''' Report request backing the form; CurrDataObject, ID and Equals all read it.
  ''' </summary>
  Private _currReportRequest As ReportRequest
  ''' <summary>
  ''' Opener of the form; replaced each time ShowForm runs.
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

  Public Property CurrReportRequest As ReportRequest
    Get
      Return _currReportRequest
    End Get
    Private Set(ByVal value As ReportRequest)
      ' Because the setter is private, only this class raises the event, and it does so on every
      ' assignment, even of an unchanged request or Nothing.
      _currReportRequest = value
      'notify anyone listening to this form that the datasource has changed
      RaiseEvent DataObjectChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Blocks on a critical message box carrying the reason, then ends the process; the caller never
  ''' regains control.
  ''' </summary>
  Public Sub TerminateApplication(sender As Object, reason As String) Implements ITerminator.TerminateApplication
    MsgBox($"QSSNETBase is about to terminate this application. {vbCrLf} The reported cause is:{vbCrLf}{vbCrLf}{reason}", Title:="Abortive shutdown notice", Buttons:=MsgBoxStyle.Critical)
    ' Environment.Exit skips Application.Exit, so FormClosing and FormClosed never fire and
    ' DataFormClosing and DataFormClosed listeners are not called. The exit code is 1, marking the
    ' shutdown as abortive.
    Environment.Exit(1)
  End Sub

#End Region

#Region "IDataForm Functions"

  ''' <summary>
  ''' Hidden parameterless constructor; it passes Nothing for caller, node and request to the full
  ''' constructor.
  ''' </summary>
  Private Sub New()
    Me.New(Nothing, Nothing, Nothing)
  End Sub
  Public Sub New(sender As Object, reportReq As ReportRequest)
    Me.New(sender, Nothing, reportReq)
  End Sub

  ''' <summary>
  ''' Controls are built by InitializeComponent before properties are set. Assigning the request
  ''' last raises DataObjectChanged while still constructing, when no outside subscriber can exist
  ''' yet.
  ''' </summary>
  Public Sub New(sender As Object, refNode As LinkNode, reportReq As ReportRequest)

    MyBase.New
    InitializeComponent()
    _isDirty = False
    CurrCaller = sender
    CurrReferenceLinkNode = refNode
    CurrReportRequest = reportReq
  End Sub
  Public Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
    IsDirty = False
  End Sub

  ''' <summary>
  ''' Members below have empty bodies: functions yield False and properties yield their type's
  ''' default unless a derived form overrides them.
  ''' </summary>
  Public Overridable Sub ClearForm() Implements IDataForm.ClearForm

  End Sub
  Public Overridable Sub CloseForm() Implements IDataForm.CloseForm

  End Sub
  Public Overridable Sub CloseForm(caller As Object) Implements IDataForm.CloseForm

  End Sub

  ''' <summary>
  ''' Untyped view of the report request for IDataForm callers.
  ''' </summary>
  Public ReadOnly Property CurrDataObject As Object Implements IDataForm.CurrDataObject
    Get
      Return CurrReportRequest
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
  ''' Returns the request's RepName, or Nothing when no request is set.
  ''' </summary>
  Public ReadOnly Property ID As String Implements IDataForm.ID
    Get
      If Not (CurrReportRequest Is Nothing) Then
        Return CurrReportRequest.RepName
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
      ' Assigned before SetFormMode is called, so an override reads the updated Mode; the
      ' parameterless overload is the one invoked.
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
  ''' Shows the form in INITIAL_MODE.
  ''' </summary>
  Public Overridable Sub ShowForm(caller As Object) Implements IDataForm.ShowForm
    ShowForm(caller, TELTANOREnumerations.DATA_FORM_MODE.INITIAL_MODE)
  End Sub
  ''' <summary>
  ''' Caller and Mode are fixed before display so SetFormMode and the Shown handler see them. If the
  ''' caller is a Form, the report opens as a modal dialog it owns and this call waits for it to
  ''' close; for anything else, including Nothing, Show returns immediately.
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
  ''' Forms are equal when their report requests compare equal under the request type's = operator,
  ''' and unequal to Nothing. As an overload of Object.Equals, it is used only when the argument's
  ''' static type is VirtualReportForm.
  ''' </summary>
  Public Overloads Function Equals(ByVal other As VirtualReportForm) As Boolean Implements IEquatable(Of VirtualReportForm).Equals
    If other Is Nothing Then Return False
    Return (Me.CurrReportRequest = other.CurrReportRequest)
  End Function

  Private Sub VirtualReportForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    ' Re-raises the close with the original sender and arguments.
    RaiseEvent DataFormClosed(sender, e)
  End Sub

  ''' <summary>
  ''' Subscribers to DataFormClosing run synchronously inside this handler and get the same
  ''' FormClosingEventArgs instance.
  ''' </summary>
  Private Sub VirtualReportForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    'CANNOT cancel closing using this method. Use DataFormClosing event instead.
    RaiseEvent DataFormClosing(sender, e)
  End Sub

  Private Sub VirtualReportForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    ' Any exception from CloseProgress or the node is swallowed so DataFormShown still fires.
    Try
      CloseProgress()
      If Not (CurrReferenceLinkNode Is Nothing) Then
        ' Trimmed node text replaces the title only if non-empty: " Sales  " becomes "Sales",
        ' while blank text or Nothing trims to empty and leaves the title unchanged.
        Dim newT As String = Trim(CurrReferenceLinkNode.Text)
        If Not String.IsNullOrEmpty(newT) Then Me.Text = newT
      End If
    Catch ex As Exception
    End Try
    RaiseEvent DataFormShown(sender, e)
  End Sub

End Class
