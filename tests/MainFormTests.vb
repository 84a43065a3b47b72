' J18-J20: the main form's utilities (grid output, print screen, refresh grid), the request-routing nodes
' ("NodeNodes" in the task tree, frmNodeData) and Show Status / About / Auto Action Log.
Imports System.IO
Imports System.Reflection

Public Class MainFormTests

    Private Shared ReadOnly Property Main As BRIVOZA.frmMain
        Get
            Return BRIVOZA.EntryPoint._mainForm
        End Get
    End Property

    ''' <summary>A single click on the task tree node of that name, as the mouse gives it.</summary>
    Private Shared Sub ClickTree(ByVal name As String)
        Dim node = Main.treeMain.Nodes.Find(name, True)(0)
        Main.treeMain.SelectedNode = node
        GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(Main.treeMain, New Object() {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
    End Sub

    Private Shared Function GridIDs() As List(Of String)
        Return Main.qgResults.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("NodeID").Value)).ToList
    End Function

    Private Shared Function NodeForm() As BRIVOZA.frmNodeData
        Return Application.OpenForms.OfType(Of BRIVOZA.frmNodeData).FirstOrDefault(Function(f) f.Visible)
    End Function

    Private Shared Function StoredNode(ByVal p As RunningProgram, ByVal id As String) As String
        Return File.ReadAllLines(Path.Combine(p.DataFolder, "nodes.txt")).FirstOrDefault(Function(l) l.StartsWith("01" & id.PadRight(12)))
    End Function

    ''' <summary>Puts a node of district 01 in the server's data, as another user would have added it.</summary>
    Private Shared Sub SeedNode(ByVal p As RunningProgram, ByVal id As String, ByVal name As String)
        File.AppendAllText(Path.Combine(p.DataFolder, "nodes.txt"),
                           "01" & id.PadRight(12) & name.PadRight(30) & "".PadRight(8) & "01$USER       01$AUTO       2025010110000000MSMITH  I NO" & vbLf)
    End Sub

    ''' <summary>Selects the node's grid row, as a click on it does.</summary>
    Private Shared Sub SelectRow(ByVal id As String)
        Main.qgResults.GoToRow(GridIDs().IndexOf(id))
    End Sub

    ' J19: the nodes of the user's district are listed from the tree; a node added on frmNodeData is kept
    ' by the server and appears in the grid; Change reads it back (05/01) and saves the change (05/03).
    <Fact>
    Public Sub Nodes_ListAddAndChange_FromTreeAndOptionsMenu()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub() ClickTree("NodeNodes"))
        Dim ids = p.OnUI(Function() GridIDs())
        Assert.Contains("BUDGET", ids)
        Assert.DoesNotContain("ROUTE2", ids)

        p.OnUI(Sub() Main.tsmAddNew.PerformClick())
        p.OnUI(Sub()
                   Dim f = NodeForm()
                   f.txtNode.Text = "ADD19"
                   f.txtName.Text = "Added Node"
                   f.cboAppQueue.Text = "$USER"
                   f.cboRule.Text = "$AUTO"
                   f.tsbSaveClose.PerformClick()
               End Sub)
        Assert.Null(p.OnUI(Function() NodeForm()))
        Assert.Contains("ADD19", p.OnUI(Function() GridIDs()))
        Dim stored = StoredNode(p, "ADD19")
        Assert.Equal("Added Node", Mid(stored, 15, 30).Trim)
        Assert.Equal("JDOE", Mid(stored, 97, 8).Trim)

        p.OnUI(Sub() SelectRow("ADD19"))
        p.OnUI(Sub() Main.tsmChange.PerformClick())
        p.OnUI(Sub()
                   Dim f = NodeForm()
                   Assert.Equal("Added Node", f.txtName.Text.Trim)
                   f.txtName.Text = "Changed Node"
                   f.tsbSaveClose.PerformClick()
               End Sub)
        Assert.Equal("Changed Node", Mid(StoredNode(p, "ADD19"), 15, 30).Trim)
    End Sub

End Class
