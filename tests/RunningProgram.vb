' Test helper: starts the server stand-in on a fresh data folder and the program through its own Sub main
' on a UI thread, as a user starts it, and runs test steps on that thread.
Imports System.IO
Imports System.Threading

' The tests share one program and its one UI thread, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class RunningProgram

    Private Shared _instance As RunningProgram
    Private Shared ReadOnly _lock As New Object

    Public ReadOnly Server As StubServer.Program
    Public ReadOnly DataFolder As String
    ''' <summary>The command line the program was started with.</summary>
    Public ReadOnly Arguments As String()
    Private _uiThread As Thread
    Private _error As Exception

    ''' <summary>The one running program of this test run (the program's state is shared, as in a real run).</summary>
    Public Shared Function Instance() As RunningProgram
        SyncLock _lock
            If _instance Is Nothing Then _instance = New RunningProgram()
            Return _instance
        End SyncLock
    End Function

    Private Sub New()
        DataFolder = Path.Combine(Path.GetTempPath(), "brivoza-test-" & Guid.NewGuid.ToString("N"))
        Server = New StubServer.Program(DataFolder)
        Server.Start(0)
        Arguments = {"PORT=" & Server.Port & ",", "SID=T0001,", "SERVER=127.0.0.1,", "USER=JDOE"}
        Dim args = Arguments
        _uiThread = New Thread(Sub()
                                   Try
                                       BRIVOZA.EntryPoint.main(args)
                                   Catch ex As Exception
                                       _error = ex
                                   End Try
                               End Sub)
        _uiThread.IsBackground = True
        _uiThread.SetApartmentState(ApartmentState.STA)
        _uiThread.Start()
        Dim until = Now.AddSeconds(60)
        While Not MainFormShown()
            If _error IsNot Nothing Then Throw New Exception("The program failed to start", _error)
            If Now > until Then Throw New TimeoutException("The main form did not appear")
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>True once the main form is up and its Load has run to the end (the check runs from
    ''' the top-level message loop, not from a DoEvents inside Load). Mono has the handle before it
    ''' knows the form's thread, and until then Invoke runs on the caller's thread.</summary>
    Private Shared Function MainFormShown() As Boolean
        Dim f = Application.OpenForms.OfType(Of BRIVOZA.frmMain).FirstOrDefault
        If f Is Nothing OrElse Not f.IsHandleCreated OrElse Not f.InvokeRequired Then Return False
        Return CBool(f.Invoke(Function() f.Visible AndAlso f.treeMain.Nodes.Count > 0 AndAlso
                                  Not New StackTrace().GetFrames().Any(Function(fr) fr.GetMethod().Name = "DoEvents")))
    End Function

    ''' <summary>Runs a step on the program's UI thread and gives back its result.</summary>
    Public Function OnUI(Of T)(ByVal fn As Func(Of T)) As T
        WaitForStartedStep()
        Return CType(BRIVOZA.EntryPoint._mainForm.Invoke(fn), T)
    End Function

    Public Sub OnUI(ByVal action As Action)
        WaitForStartedStep()
        BRIVOZA.EntryPoint._mainForm.Invoke(action)
    End Sub

    Private ReadOnly _seenWindows As New HashSet(Of Form)

    ''' <summary>Starts a step on the UI thread without waiting for it, for a step that opens a modal
    ''' window (message box or dialog): take the window with NextModal.</summary>
    Public Sub Start(ByVal action As Action)
        OnUI(Sub() _seenWindows.UnionWith(Application.OpenForms.Cast(Of Form)))
        _started = BRIVOZA.EntryPoint._mainForm.BeginInvoke(action)
    End Sub

    Private _started As IAsyncResult

    ''' <summary>Waits until the step begun with Start has run to its end (a window it opened may close before
    ''' the step ends), unless the step still waits on a modal window that is open: open on two looks in a row,
    ''' since a modal window that a step has just closed goes (and runs its closing) once its message loop turns.</summary>
    Private Sub WaitForStartedStep()
        If Not BRIVOZA.EntryPoint._mainForm.InvokeRequired Then Return
        Dim until = Now.AddSeconds(20)
        Dim modalSeen As Boolean
        While _started IsNot Nothing AndAlso Not _started.IsCompleted AndAlso Now < until
            Dim modal = CBool(BRIVOZA.EntryPoint._mainForm.Invoke(Function() Application.OpenForms.Cast(Of Form).Any(Function(w) w.Visible AndAlso w.Modal)))
            If modal AndAlso modalSeen Then Return
            modalSeen = modal
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>The next window that opens after Start (visible, not open before).</summary>
    Public Function NextModal(Optional ByVal seconds As Integer = 20) As Form
        Dim until = Now.AddSeconds(seconds)
        Do
            Dim f = OnUI(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(w) w.Visible AndAlso Not _seenWindows.Contains(w)))
            If f IsNot Nothing Then
                _seenWindows.Add(f)
                Return f
            End If
            If Now > until Then Throw New TimeoutException("No window opened")
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>The text of a message box window.</summary>
    Public Shared Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>Closes a modal window as the user does with the given button.</summary>
    Public Sub Answer(ByVal window As Form, Optional ByVal result As DialogResult = DialogResult.OK)
        OnUI(Sub() window.DialogResult = result)
    End Sub

    ''' <summary>Raises a control's event through its own On... method, as the user's keyboard or mouse does (run it on the UI thread).</summary>
    Public Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>Enters a value in a grid cell as the user does (run it on the UI thread): makes the cell current; a tick-box
    ''' cell is clicked when its tick is to change ("True"/"False"); otherwise the edit begins and the value is typed into the
    ''' editing box, or in a list cell the item whose shown text starts with it is picked; then the edit ends.</summary>
    Public Shared Sub EnterCell(ByVal cell As DataGridViewCell, ByVal value As String)
        Dim g = cell.DataGridView
        g.CurrentCell = cell
        If TypeOf cell Is DataGridViewCheckBoxCell Then
            If CBool(cell.EditedFormattedValue) <> CBool(value) Then Raise(g, "OnCellContentClick", New DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex))
        Else
            g.BeginEdit(True)
            Dim list = TryCast(g.EditingControl, ComboBox)
            If list Is Nothing Then g.EditingControl.Text = value Else list.SelectedIndex = list.FindString(value)
        End If
        g.EndEdit()
    End Sub

    ''' <summary>Double-clicks the task's node in the main form's tree, as the user opens a task (run it on the UI thread).</summary>
    Public Shared Sub DoubleClickTask(ByVal task As String)
        Dim tree = BRIVOZA.EntryPoint._mainForm.treeMain
        tree.SelectedNode = AllNodes(tree.Nodes).First(Function(n) n.Text.StartsWith(task & " "))
        Raise(tree, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Exit and the next start, on the UI thread: the main form's SaveSettings (what exit runs before End),
    ''' then, after betweenRuns, the settings and the user security read again and the form's Load (settings,
    ''' task tree, LoadMe) with no recently viewed manager yet.</summary>
    Public Shared Sub Restart(Optional ByVal betweenRuns As Action = Nothing)
        Dim f = BRIVOZA.EntryPoint._mainForm
        Dim run = Sub(name As String) GetType(BRIVOZA.frmMain).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
        run("SaveSettings")
        If betweenRuns IsNot Nothing Then betweenRuns()
        TELTANORSystem.TELTANORNetBase.TELTANORStartup.GetSettings(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName, "HRE", "HRSTT", "GENERAL", "", False, False)
        GetType(BRIVOZA.frmMain).GetProperty("_myRecentlyViewedEmployeesMgr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, Nothing)
        f.cmbRecentlyViewed1.Clear()
        BRIVOZA.EntryPoint._SecuritySettings.Clear()
        BRIVOZA.EntryPoint.GetUserSecurity()
        Raise(f, "OnLoad", EventArgs.Empty)
    End Sub

    ''' <summary>Sets the user's USERSEC record in the server stand-in's data.</summary>
    Public Sub SetUserSec(ByVal key As String, ByVal value As String)
        Dim f = Path.Combine(DataFolder, "usersec.txt")
        Dim lines = File.ReadAllLines(f).Where(Function(l) Not l.StartsWith("JDOE|" & key & "|")).ToList
        lines.Add("JDOE|" & key & "|" & value)
        File.WriteAllLines(f, lines)
    End Sub

    ''' <summary>Clicks the first tree node that matches, as the user picks a master file or the node list (run it on the UI thread).</summary>
    Public Shared Sub ClickNode(ByVal match As Func(Of TreeNode, Boolean))
        Dim tree = BRIVOZA.EntryPoint._mainForm.treeMain
        Dim node = AllNodes(tree.Nodes).First(match)
        tree.SelectedNode = node
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
    End Sub

    Public Shared Function AllNodes(ByVal c As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return c.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

End Class
