' J14-J17: the master-file grids on the main form (single click on the node in the tree) and their
' maintenance screens, opened from the main form's menu, against the server stand-in.
Imports BRIVOZA

Public Class MasterfileTests

    Private Shared ReadOnly Property Main As frmMain
        Get
            Return EntryPoint._mainForm
        End Get
    End Property

    ''' <summary>A single click on the tree node with this text, through the tree's own NodeMouseClick.</summary>
    Private Shared Sub ClickNode(ByVal p As RunningProgram, ByVal text As String)
        p.OnUI(Sub()
                   Dim node = FindNode(Main.treeMain.Nodes, text)
                   Dim args As New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)
                   GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.treeMain, New Object() {args})
               End Sub)
    End Sub

    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim c = FindNode(n.Nodes, text)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks a main-form menu item that opens a modal screen and returns the screen.</summary>
    Private Shared Function OpenModal(ByVal p As RunningProgram, ByVal item As Func(Of ToolStripMenuItem)) As Form
        p.Start(Sub() item().PerformClick())
        Return p.NextModal()
    End Function

    Private Shared Sub CloseModal(ByVal p As RunningProgram, ByVal w As Form)
        p.OnUI(Sub() w.Close())
    End Sub

    ' J14: ST13 lists the district's locations; Change opens frmLocation with the chosen record; Inspect
    ' (on the "School Location Type Maintenance" node) opens frmLocationQDBI.
    <Fact>
    Public Sub Locations_ListChangeAndInspect()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "ST13 Locations")
        Dim codes = p.OnUI(Function() Main.qgrdLocations.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList)
        Assert.Equal(New String() {"0101", "0201", "0301", "9001"}, codes.ToArray)
        Assert.Equal(1, p.OnUI(Function() modGlobal.dtLocations.PrimaryKey.Length))

        p.OnUI(Sub() Main.qgrdLocations.CurrentCell = Main.qgrdLocations.Rows(2).Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmChange), frmLocation)
        Assert.Equal("Change Location", p.OnUI(Function() w.Text))
        Assert.Equal("VALLEY HIGH", p.OnUI(Function() w.qtxtName.Text))
        CloseModal(p, w)

        ClickNode(p, "School Location Type Maintenance")
        Dim q = OpenModal(p, Function() Main.tsmInspect)
        Assert.IsType(Of frmLocationQDBI)(q)
        CloseModal(p, q)
    End Sub

    ' J15: ST14 lists the six types; frmCrossReference adds a code of a type, kept by the server.
    <Fact>
    Public Sub CrossReference_ListAndAdd()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "ST14 SCS Cross Reference")
        Dim types = p.OnUI(Function() modGlobal.dtCrossReference.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Type")).Trim & ":" & CStr(r("TELTANORCode")).Trim).ToList)
        Assert.Contains("MAR:ILL", types)
        Assert.Contains("MJB:T01000", types)
        Assert.Contains("LOC:0101", types)

        p.OnUI(Sub() Main.grdCrossReference.CurrentCell = Main.grdCrossReference.Rows(0).Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmAddNew), frmCrossReference)
        p.OnUI(Sub()
                   w.tsbAdd.PerformClick()
                   Dim r = modGlobal.dtCrossReferenceDisp.Rows(modGlobal.dtCrossReferenceDisp.Rows.Count - 1)
                   r("TELTANORCode") = "JURY"
                   r("SCScode") = "1003"
                   r("Status") = "A"
                   w.SaveData()
               End Sub)
        Dim rows = p.OnUI(Function() modGlobal.dtCrossReferenceDisp.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TELTANORCode")).Trim & "=" & CStr(r("SCScode")).Trim).ToList)
        Assert.Contains("JURY=1003", rows)
        Assert.Contains(IO.File.ReadAllLines(IO.Path.Combine(p.DataFolder, "masterfile-crossref.txt")), Function(l) l.StartsWith("001MAR JURY    1003"))
        CloseModal(p, w)
    End Sub

End Class
