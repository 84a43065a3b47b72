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

    ''' <summary>Waits (up to 20 s) until a step started with Start has got as far as the check says.</summary>
    Private Shared Sub WaitFor(ByVal p As RunningProgram, ByVal check As Func(Of Boolean))
        Dim until = Now.AddSeconds(20)
        While Not p.OnUI(check)
            If Now > until Then Throw New TimeoutException("The step did not finish")
            Threading.Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>Selects the node's grid row, as a click on it does.</summary>
    Private Shared Sub SelectRow(ByVal id As String)
        Main.qgResults.GoToRow(GridIDs().IndexOf(id))
    End Sub

    ' J19: the nodes of the user's district are listed from the tree, in the results area in place of the search
    ' results; a node added on frmNodeData is kept by the server and appears in the grid; Change reads it back
    ' (05/01) and saves the change (05/03).
    <Fact>
    Public Sub Nodes_ListAddAndChange_FromTreeAndOptionsMenu()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub() RunningProgram.ClickNode(Function(n) n.Name = "NodeNodes"))
        Assert.Same(p.OnUI(Function() Main.GroupBox3), p.OnUI(Function() Main.SplitContainer1.Panel2.GetChildAtPoint(New Drawing.Point(Main.GroupBox2.Left + Main.GroupBox2.Width \ 2, Main.GroupBox2.Top + Main.GroupBox2.Height \ 2), GetChildAtPointSkip.Invisible)))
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

    ' J19: Inspect reads the node (05/01) into a form that cannot save, with the district's other nodes
    ' offered as peers.
    <Fact>
    Public Sub Nodes_InspectShowsTheNodeReadOnlyWithItsPeers()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub()
                   RunningProgram.ClickNode(Function(n) n.Name = "NodeNodes")
                   SelectRow("BUDGET")
                   Main.tsmInspect.PerformClick()
               End Sub)
        p.OnUI(Sub()
                   Dim f = NodeForm()
                   Assert.Equal("Budget Office", f.txtName.Text.Trim)
                   Assert.False(f.tsbSave.Enabled)
                   Dim peers = f.cboPeers.Items.Cast(Of Object).Select(Function(o) o.ToString).ToList
                   Assert.Contains("PURCH - Purchasing", peers)
                   Assert.DoesNotContain(peers, Function(x) x.StartsWith("ROUTE2"))
                   f.tsbClose.PerformClick()
               End Sub)
        Assert.Null(p.OnUI(Function() NodeForm()))
    End Sub

    ' J19: Delete asks first; "No" keeps the node, "Yes" deletes it on the server (05/04) and from the grid.
    <Fact>
    Public Sub Nodes_DeleteAsksFirst_NoKeepsYesRemoves()
        Dim p = RunningProgram.Instance()
        SeedNode(p, "DEL19", "Delete Me")
        p.OnUI(Sub()
                   RunningProgram.ClickNode(Function(n) n.Name = "NodeNodes")
                   SelectRow("DEL19")
               End Sub)
        p.Start(Sub() Main.tsmDelete.PerformClick())
        Dim w = p.NextModal()
        Assert.Contains("DEL19", RunningProgram.MessageText(w))
        p.Answer(w, DialogResult.No)
        WaitFor(p, Function() Not w.Visible AndAlso Main.tsMain.Enabled)
        Assert.NotNull(StoredNode(p, "DEL19"))

        p.Start(Sub() Main.tsmDelete.PerformClick())
        p.Answer(p.NextModal(), DialogResult.Yes)
        WaitFor(p, Function() Not GridIDs().Contains("DEL19") AndAlso Main.tsMain.Enabled)
        Assert.Null(StoredNode(p, "DEL19"))
        Assert.DoesNotContain("DEL19", p.OnUI(Function() GridIDs()))
    End Sub

    ' J19: Save refuses a node without a name on the form, and the server refuses an ID that exists
    ' already (05/02 status 04 with its reason), leaving the stored node as it was.
    <Fact>
    Public Sub Nodes_SaveRefusesBlankNameAndExistingID()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub()
                   RunningProgram.ClickNode(Function(n) n.Name = "NodeNodes")
                   Main.tsmAddNew.PerformClick()
                   Dim f = NodeForm()
                   f.txtNode.Text = "BUDGET"
                   f.cboAppQueue.Text = "$USER"
                   f.cboRule.Text = "$AUTO"
               End Sub)
        p.Start(Sub() NodeForm().tsbSaveClose.PerformClick())
        Dim w = p.NextModal()
        Assert.Contains("Node Name is Blank", RunningProgram.MessageText(w))
        p.Answer(w)
        WaitFor(p, Function() Not w.Visible)

        p.Start(Sub()
                    NodeForm().txtName.Text = "Another Budget"
                    NodeForm().tsbSave.PerformClick()
                End Sub)
        w = p.NextModal()
        Assert.Contains("NODE BUDGET ALREADY EXISTS", RunningProgram.MessageText(w))
        p.Answer(w)
        WaitFor(p, Function() NodeForm().tsbClose.Enabled AndAlso NodeForm().txtNode.Text = "")
        Assert.Equal("Budget Office", Mid(StoredNode(p, "BUDGET"), 15, 30).Trim)
        p.OnUI(Sub() NodeForm().tsbClose.PerformClick())
        Assert.Null(p.OnUI(Function() NodeForm()))
    End Sub

    ' J19: a column width the user sets is kept as a setting (GENERAL/QGRN-NAM) and comes back when the
    ' grid is built again.
    <Fact>
    Public Sub Nodes_ColumnWidthIsKeptAsSetting()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub()
                   RunningProgram.ClickNode(Function(n) n.Name = "NodeNodes")
                   Main.qgResults.Columns("Name").Width = 251
                   Main.tsmGridRefresh.PerformClick()
               End Sub)
        Assert.Equal(251, p.OnUI(Function() Main.qgResults.Columns("Name").Width))
        Assert.Contains(File.ReadAllLines(Path.Combine(p.DataFolder, "settings.txt")), Function(l) l.StartsWith("JDOE|") AndAlso l.Contains("|QGRN-NAM|251|"))
    End Sub

    ' J18: Grid Output writes the node grid shown (headers and rows) to a CSV file; Print Screen writes
    ' the form's picture (not one colour) through the stand-in printer and says so; Refresh Grid reads the grid again.
    <Fact>
    Public Sub GridOutputPrintScreenAndRefresh_FromOptionsMenu()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub()
                   RunningProgram.ClickNode(Function(n) n.Name = "NodeNodes")
                   Main.tsmGridOutput.PerformClick()
               End Sub)
        Dim csv = New DirectoryInfo(Path.GetTempPath()).GetFiles("qgResults_*.csv").OrderBy(Function(x) x.LastWriteTimeUtc).Last
        Dim lines = File.ReadAllLines(csv.FullName)
        Assert.StartsWith("Node ID,Name,Abbreviation", lines(0))
        Assert.Contains(lines, Function(l) l.StartsWith("BUDGET,Budget Office,BUDG,"))

        Dim before = Date.UtcNow
        p.OnUI(Sub() Main.tsmPrint.PerformClick())
        Dim printFolder = Path.Combine(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser, "print")
        Dim printed = New DirectoryInfo(printFolder).GetFiles("*.png").Single(Function(x) x.LastWriteTimeUtc >= before).FullName
        Using png As New Drawing.Bitmap(printed)
            Dim first = png.GetPixel(0, 0)
            Assert.True(Enumerable.Range(0, png.Width * png.Height \ 7).Any(Function(i) png.GetPixel(i * 7 Mod png.Width, i * 7 \ png.Width) <> first), "The picture is one colour")
        End Using
        Assert.Equal("Screen print has been routed to local printer", p.OnUI(Function() Main.tslStatus.Text))

        SeedNode(p, "REF18", "Refreshed")
        p.OnUI(Sub() Main.tsmGridRefresh.PerformClick())
        Assert.Contains("REF18", p.OnUI(Function() GridIDs()))
    End Sub

    ' J20: File > Show Status lists the steps the program reported while it started.
    <Fact>
    Public Sub ShowStatus_ListsTheProgramsStartSteps()
        Dim p = RunningProgram.Instance()
        Dim lines = p.OnUI(Function()
                               Main.mnuShowStatus.PerformClick()
                               Dim status = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Client server activity")
                               Dim shown = status.Controls.OfType(Of ListBox).Single.Items.Cast(Of String).ToList
                               status.Close()
                               Return shown
                           End Function)
        Assert.Contains(lines, Function(l) l.EndsWith("Loading main form"))
        Assert.Contains(lines, Function(l) l.EndsWith("Waiting for Masterfiles.."))
    End Sub

    ' J20: File > Settings > Auto Action Log is ticked by the selected district's GUIPAF record
    ' (GUIPAF01 "Y", GUIPAF02 "N").
    <Fact>
    Public Sub AutoActionLog_FollowsTheSelectedDistrict()
        Dim p = RunningProgram.Instance()
        Dim ticks = p.OnUI(Function()
                               Dim was = Main.cboDistricts.SelectedIndex
                               Main.cboDistricts.SelectedItem = "02"
                               Dim t2 = Main.tsmAutoActionLog.Checked
                               Main.cboDistricts.SelectedItem = "01"
                               Dim t1 = Main.tsmAutoActionLog.Checked
                               Main.cboDistricts.SelectedIndex = was
                               Return New Boolean() {t1, t2}
                           End Function)
        Assert.Equal(New Boolean() {True, False}, ticks)
    End Sub

End Class
