' J14-J17: the master-file grids on the main form (single click on the node in the tree) and their
' maintenance screens, opened from the main form's menu, against the server stand-in.
Imports BRIVOZA
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class MasterfileTests

    Private Shared ReadOnly Property Main As frmMain
        Get
            Return EntryPoint._mainForm
        End Get
    End Property

    ''' <summary>A single click on the tree node with this text, through the tree's own NodeMouseClick.</summary>
    Private Shared Sub ClickNode(ByVal p As RunningProgram, ByVal text As String)
        p.OnUI(Sub() RunningProgram.ClickNode(Function(n) n.Text = text))
    End Sub

    ''' <summary>Clicks a main-form menu item that opens a modal screen and returns the screen.</summary>
    Private Shared Function OpenModal(ByVal p As RunningProgram, ByVal item As Func(Of ToolStripMenuItem)) As Form
        p.Start(Sub() item().PerformClick())
        Return p.NextModal()
    End Function

    ''' <summary>The status strip texts of a screen, joined with "|" (run it on the UI thread).</summary>
    Private Shared Function StatusText(ByVal w As Form) As String
        Return String.Join("|", w.Controls.OfType(Of StatusStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).Select(Function(i) i.Text))
    End Function

    ''' <summary>The frmCrossReference grid row that holds a code (run it on the UI thread).</summary>
    Private Shared Function CodeRow(ByVal w As frmCrossReference, ByVal code As String) As Integer
        Return w.qgrdWeek.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("TELTANORCode")) = code).Index
    End Function

    ''' <summary>Closes a screen that may ask to save first (answered No).</summary>
    Private Shared Sub CloseDiscarding(ByVal p As RunningProgram, ByVal w As Form)
        p.Start(Sub() w.Close())
        Dim until = Now.AddSeconds(10)
        Do Until p.OnUI(Function() w.IsDisposed OrElse Not w.Visible) OrElse Now > until
            Dim box = p.OnUI(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name = "MessageBoxForm"))
            If box IsNot Nothing Then p.Answer(box, DialogResult.No)
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Double-clicks a row of a grid (column 1), as the user opens a row.</summary>
    Private Shared Sub DoubleClickRow(ByVal g As DataGridView, ByVal row As Integer)
        g.CurrentCell = g.Rows(row).Cells(1)
        RunningProgram.Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, row))
    End Sub

    Private Shared Function Stored(ByVal p As RunningProgram, ByVal file As String) As String()
        Return IO.File.ReadAllLines(IO.Path.Combine(p.DataFolder, file))
    End Function

    ' J14: the ST13 node lists the district's locations; Change opens frmLocation with the chosen record; Inspect
    ' opens frmLocationQDBI.
    <Fact>
    Public Sub Locations_ListChangeAndInspect()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub() RunningProgram.ClickNode(Function(n) TypeOf n Is LinkNode AndAlso Trim(CType(n, LinkNode).MasterFileID) = "ST13"))
        Dim codes = p.OnUI(Function() Main.qgrdLocations.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList)
        Assert.Equal(New String() {"0101", "0201", "0301", "9001"}, codes.ToArray)
        Assert.Equal(1, p.OnUI(Function() modGlobal.dtLocations.PrimaryKey.Length))

        p.OnUI(Sub() Main.qgrdLocations.CurrentCell = Main.qgrdLocations.Rows(2).Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmChange), frmLocation)
        Assert.Equal("Change Location", p.OnUI(Function() w.Text))
        Assert.Equal("VALLEY HIGH", p.OnUI(Function() w.qtxtName.Text))
        ' File > Close (F12) closes each screen.
        p.OnUI(Sub() w.tsmClose.PerformClick())
        Assert.False(p.OnUI(Function() w.Visible))

        Dim q = CType(OpenModal(p, Function() Main.tsmInspect), frmLocationQDBI)
        p.OnUI(Sub() q.tsmClose.PerformClick())
        Assert.False(p.OnUI(Function() q.Visible))
    End Sub

    ' J15: ST14 lists the six types; frmCrossReference adds a code picked from the type's list (a language, two characters),
    ' refused without an SCS code (nothing stored), then kept by the server on Save and Close.
    <Fact>
    Public Sub CrossReference_ListAndAdd()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "ST14 SCS Cross Reference")
        Dim types = p.OnUI(Function() modGlobal.dtCrossReference.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Type")).Trim & ":" & CStr(r("TELTANORCode")).Trim).ToList)
        Assert.Contains("MAR:IL", types)
        Assert.Contains("MJB:T01000", types)
        Assert.Contains("LOC:0101", types)

        p.OnUI(Sub() Main.grdCrossReference.CurrentCell = TypeRow("MLA").Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmAddNew), frmCrossReference)
        Dim before = Stored(p, "masterfile-crossref.txt")
        Dim refused = p.OnUI(Function()
                                 w.tsbAdd.PerformClick()
                                 RunningProgram.EnterCell(w.qgrdWeek("colCode", w.qgrdWeek.RowCount - 1), "VI")
                                 w.tsbSave.PerformClick()
                                 Return StatusText(w)
                             End Function)
        Assert.Contains("SCS Code is required.", refused)
        Assert.Equal(before, Stored(p, "masterfile-crossref.txt"))
        ' Save and Close saves the row and closes the screen.
        p.OnUI(Sub()
                   RunningProgram.EnterCell(w.qgrdWeek("colSCSCode", w.qgrdWeek.RowCount - 1), "2003")
                   w.tsbSaveClose.PerformClick()
               End Sub)
        Dim rows = p.OnUI(Function() modGlobal.dtCrossReferenceDisp.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TELTANORCode")).Trim & "=" & CStr(r("SCScode")).Trim).ToList)
        Assert.Contains("VI=2003", rows)
        Assert.Contains(Stored(p, "masterfile-crossref.txt"), Function(l) l.StartsWith("001MLA VI      2003"))
        Assert.False(p.OnUI(Function() w.Visible))
    End Sub

    ''' <summary>The main form's cross reference row of a type (run it on the UI thread).</summary>
    Private Shared Function TypeRow(ByVal type As String) As DataGridViewRow
        Return Main.grdCrossReference.Rows.Cast(Of DataGridViewRow).First(Function(r) Trim(CStr(r.Cells(0).Value)) = type)
    End Function

    ' J15: ST14 opened before ST13 (no locations read yet, as at a fresh start): Add New on a LOC row lists the
    ' district's locations, and the main form's commands work afterwards.
    <Fact>
    Public Sub CrossReference_AddOnALocRow_BeforeST13_ListsTheLocations()
        Dim p = RunningProgram.Instance()
        p.OnUI(Sub() modGlobal.dtLocationsSelect = New DataTable("LocationSelect"))
        ClickNode(p, "ST14 SCS Cross Reference")
        p.OnUI(Sub() Main.grdCrossReference.CurrentCell = TypeRow("LOC").Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmAddNew), frmCrossReference)
        Dim listed = p.OnUI(Function() CType(w.colCode.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) Trim(CStr(r("Value")))).ToList)
        Assert.Contains("0301", listed)
        CloseDiscarding(p, w)
        Assert.True(p.OnUI(Function() Main.tsMain.Enabled))
    End Sub

    ' J15: on frmCrossReference the first row, deleted, is removed (07/04) and a changed SCS code is saved (07/03);
    ' every code read back is found in the code list (the record pads codes to 8).
    <Fact>
    Public Sub CrossReference_ChangeAndDelete()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "ST14 SCS Cross Reference")
        p.OnUI(Sub() Main.grdCrossReference.CurrentCell = Main.grdCrossReference.Rows(0).Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmChange), frmCrossReference)
        Dim listed = p.OnUI(Function() CType(w.colCode.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Value"))).ToList)
        Dim codes = p.OnUI(Function() modGlobal.dtCrossReferenceDisp.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TELTANORCode"))).ToList)
        Assert.Contains("IL", codes)
        Assert.All(codes, Sub(c) Assert.Contains(c, listed))
        p.OnUI(Sub()
                   w.qgrdWeek.CurrentCell = w.qgrdWeek("colSCSCode", 0)
                   w.tsbDelete.PerformClick()
                   w.tsbSave.PerformClick()
                   RunningProgram.EnterCell(w.qgrdWeek("colSCSCode", CodeRow(w, "PN")), "1012")
                   w.tsbSave.PerformClick()
               End Sub)
        Dim lines = Stored(p, "masterfile-crossref.txt")
        Assert.Contains(lines, Function(l) l.StartsWith("001MAR PN      1012            0000000000000000AJDOE"))
        Assert.DoesNotContain(lines, Function(l) l.StartsWith("001MAR AD "))
        CloseDiscarding(p, w)
    End Sub

    ' J15: a save the server refuses in part (IL is gone from the server; deleting CF goes through) is not reported as
    ' done and closing still asks; once IL is back, saving again sends only the change left; an invalid edit saved
    ' on closing keeps the screen open.
    <Fact>
    Public Sub CrossReference_RefusedAndRepeatedSaves()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "ST14 SCS Cross Reference")
        p.OnUI(Sub() Main.grdCrossReference.CurrentCell = Main.grdCrossReference.Rows(0).Cells(0))
        Dim w = CType(OpenModal(p, Function() Main.tsmChange), frmCrossReference)
        Dim file = IO.Path.Combine(p.DataFolder, "masterfile-crossref.txt")
        Dim saved = IO.File.ReadAllLines(file)
        Dim il = saved.First(Function(l) l.StartsWith("001MAR IL "))
        Try
            IO.File.WriteAllLines(file, saved.Where(Function(l) l <> il).ToArray)
            Dim refused = p.OnUI(Function()
                                     w.qgrdWeek.CurrentCell = w.qgrdWeek("colSCSCode", CodeRow(w, "CF"))
                                     w.tsbDelete.PerformClick()
                                     RunningProgram.EnterCell(w.qgrdWeek("colSCSCode", CodeRow(w, "IL")), "1011")
                                     w.tsbSave.PerformClick()
                                     Return StatusText(w)
                                 End Function)
            Assert.Contains("Error updating records", refused)
            Assert.DoesNotContain("Update Complete", refused)
            p.Start(Sub() w.Close())
            p.Answer(p.NextModal(5), DialogResult.Cancel)
            IO.File.AppendAllLines(file, {il})
            Assert.Contains("Update Complete", p.OnUI(Function()
                                                          w.tsbSave.PerformClick()
                                                          Return StatusText(w)
                                                      End Function))
            Assert.Contains(Stored(p, "masterfile-crossref.txt"), Function(l) l.StartsWith("001MAR IL      1011 "))
            p.OnUI(Sub() RunningProgram.EnterCell(w.qgrdWeek("colSCSCode", CodeRow(w, "IL")), ""))
            p.Start(Sub() w.Close())
            p.Answer(p.NextModal(5), DialogResult.Yes)
            Threading.Thread.Sleep(500)
            Assert.True(p.OnUI(Function() w.Visible))
        Finally
            IO.File.WriteAllLines(file, saved)
            CloseDiscarding(p, w)
        End Try
    End Sub

    ' J15: the sort chosen on frmCrossReference is kept as the CrossRefMasterfileSortMode setting and
    ' used by the next start.
    <Fact>
    Public Sub CrossReference_SortModeKeptAsSetting()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "ST14 SCS Cross Reference")
        Dim w = CType(OpenModal(p, Function() Main.tsmAddNew), frmCrossReference)
        p.OnUI(Sub() w.tsmSortByName.PerformClick())
        Assert.Equal("DescCode", p.OnUI(Function() w.colCode.DisplayMember))
        CloseDiscarding(p, w)
        p.OnUI(Sub() RunningProgram.Restart())
        ClickNode(p, "ST14 SCS Cross Reference")
        w = CType(OpenModal(p, Function() Main.tsmAddNew), frmCrossReference)
        Assert.Equal(frmCrossReference.MasterfileSortMode.ByName, p.OnUI(Function() w.SortMode))
        p.OnUI(Sub() w.tsmSortByCode.PerformClick())
        CloseDiscarding(p, w)
    End Sub

    ''' <summary>SC16 Add New: the codes list screen, then its Add: the detail screen for a new code.</summary>
    Private Shared Function NewAuthCode(ByVal p As RunningProgram, ByRef list As frmAuthMaint) As frmAuthMaintDetail
        ClickNode(p, "SC16 Authorization Codes")
        list = CType(OpenModal(p, Function() Main.tsmAddNew), frmAuthMaint)
        Dim l = list
        p.Start(Sub() l.tsbAdd.PerformClick())
        Return CType(p.NextModal(), frmAuthMaintDetail)
    End Function

    ''' <summary>Fills the header, adds lines "account=percent", saves: the status shown.</summary>
    Private Shared Function SaveWithLines(ByVal p As RunningProgram, ByVal d As frmAuthMaintDetail, ByVal code As String, ByVal ParamArray lines As String()) As String
        Return p.OnUI(Function()
                          d.qtxtAuthCode.Text = code
                          d.qtxtEmpAccessID.Text = "000000103"
                          d.qtxtEmpName.Text = "DAVIS, CARLA R"
                          d.qtxtLocation.Text = "0101"
                          d.qtxtReason.Text = "JD"
                          For Each line In lines
                              d.tsbAdd.PerformClick()
                              Dim r = d.grdAuthDetails.RowCount - 1
                              d.grdAuthDetails("Account", r).Value = line.Split("="c)(0)
                              d.grdAuthDetails("AcctPct", r).Value = line.Split("="c)(1)
                              d.grdAuthDetails("AcctDesc", r).Value = "LINE " & r
                          Next
                          d.tsbSave.PerformClick()
                          Return d.SSManager.getStatusMessage
                      End Function)
    End Function

    ' J16: SC16 lists the district's codes; Add New opens frmAuthMaint, whose Add opens the detail screen
    ' in add mode (status "A"), where a line added and deleted (never saved) goes; Save adds the code (08/02,
    ' 534-character record) and its line (08/12, 180-character record; sequence 2, after the deleted one).
    <Fact>
    Public Sub AuthCodes_ListAndAddCodeWithLine()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "SC16 Authorization Codes")
        Dim codes = p.OnUI(Function() Main.grdAuthorizationCodes.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colACCode").Value)).ToList)
        Assert.Contains("00000000000000001001", codes)
        Dim list As frmAuthMaint = Nothing
        Dim d = NewAuthCode(p, list)
        Assert.Equal("A", p.OnUI(Function() CStr(d.qcmbStatus.SelectedValue)))
        ' The name box takes a name typed key by key.
        Assert.DoesNotContain(True, p.OnUI(Function() "DAVIS, CARLA R".Select(Function(ch)
                                                                                  Dim e = New KeyPressEventArgs(ch)
                                                                                  RunningProgram.Raise(d.qtxtEmpName, "OnKeyPress", e)
                                                                                  Return e.Handled
                                                                              End Function).ToList))
        Assert.Equal(0, p.OnUI(Function()
                                   d.tsbAdd.PerformClick()
                                   d.grdAuthDetails.CurrentCell = d.grdAuthDetails("Account", 0)
                                   d.tsbDelete.PerformClick()
                                   Return d.grdAuthDetails.RowCount
                               End Function))
        Assert.Equal("Update Complete", SaveWithLines(p, d, "00000000000000001003", "01-0000-1110-5800=100"))
        Dim header = Stored(p, "masterfile-authcodes.txt").Single(Function(l) l.Substring(15, 20) = "00000000000000001003")
        Assert.Equal(534, header.Length)
        Assert.Equal("0012026", header.Substring(0, 7))
        Assert.Equal("000000103", header.Substring(35, 9))
        Assert.Equal("DAVIS, CARLA R", header.Substring(53, 64).Trim)
        Assert.Equal("0101", header.Substring(229, 16).Trim)
        Assert.Equal("A", header.Substring(261, 1))
        Assert.Equal("JDOE", header.Substring(478, 8).Trim)
        Dim line = Stored(p, "masterfile-authlines.txt").Single(Function(l) l.Substring(7, 20) = "00000000000000001003")
        Assert.Equal("0012026", line.Substring(0, 7))
        Assert.Equal("00000002", line.Substring(27, 8))
        Assert.Equal("01000011105800", line.Substring(35, 50).Trim)
        Assert.Equal("0100000", line.Substring(85, 7))
        CloseDiscarding(p, d)
        CloseDiscarding(p, list)
    End Sub

    ' J16 rules: the account lines must name valid accounts (finance check) and their percents must
    ' add up to exactly 100.
    <Fact>
    Public Sub AuthCodes_AccountAndPercentChecks()
        Dim p = RunningProgram.Instance()
        Dim list As frmAuthMaint = Nothing
        Dim d = NewAuthCode(p, list)
        Assert.Equal("Invalid account", SaveWithLines(p, d, "00000000000000001004", "01-0000-9999-9999=60"))
        CloseDiscarding(p, d)
        CloseDiscarding(p, list)
        d = NewAuthCode(p, list)
        Assert.Equal("Percent total may not be more than 100", SaveWithLines(p, d, "00000000000000001004", "01-0000-1110-5800=60", "01-0000-1110-5810=50"))
        CloseDiscarding(p, d)
        CloseDiscarding(p, list)
        d = NewAuthCode(p, list)
        Assert.Equal("Percent total must equal 100", SaveWithLines(p, d, "00000000000000001004", "01-0000-1110-5800=60", "01-0000-1110-5810=30"))
        Assert.DoesNotContain(Stored(p, "masterfile-authcodes.txt"), Function(l) l.Contains("00000000000000001004"))
        CloseDiscarding(p, d)
        CloseDiscarding(p, list)
    End Sub

    ' J16 modes: Inspect opens the list read-only and a row's detail view-only; Change opens both for
    ' editing, and a changed header (08/03) and line (08/13) are saved.
    <Fact>
    Public Sub AuthCodes_InspectAndChangeModes()
        Dim p = RunningProgram.Instance()
        ' Code 1001 was added at 14:05:09 in the afternoon.
        Dim codesFile = IO.Path.Combine(p.DataFolder, "masterfile-authcodes.txt")
        IO.File.WriteAllLines(codesFile, Stored(p, "masterfile-authcodes.txt").Select(Function(l) If(l.Substring(15, 20) = "00000000000000001001", l.Remove(470, 8).Insert(470, "14050900"), l)).ToArray)
        ClickNode(p, "SC16 Authorization Codes")
        Dim list = CType(OpenModal(p, Function() Main.tsmInspect), frmAuthMaint)
        Assert.Equal("INSPECT_MODE False False", p.OnUI(Function() list.Mode.ToString & " " & list.grdAuthorizationCodes.Editable & " " & list.tsbSave.Enabled))
        p.Start(Sub() DoubleClickRow(list.grdAuthorizationCodes, 0))
        Dim d = CType(p.NextModal(), frmAuthMaintDetail)
        Assert.Equal("QUERY_MODE 2 14:05:09.00", p.OnUI(Function() d.Mode.ToString & " " & d.grdAuthDetails.RowCount & " " & d.lblAddAuditTime.Text))
        CloseDiscarding(p, d)
        CloseDiscarding(p, list)

        list = CType(OpenModal(p, Function() Main.tsmChange), frmAuthMaint)
        Assert.Equal("EDIT_MODE True", p.OnUI(Function() list.Mode.ToString & " " & list.grdAuthorizationCodes.Editable))
        p.Start(Sub() DoubleClickRow(list.grdAuthorizationCodes, 0))
        d = CType(p.NextModal(), frmAuthMaintDetail)
        Assert.Equal(DATA_FORM_MODE.CHANGE_RECORD_MODE, p.OnUI(Function() d.Mode))
        Assert.Equal("Update Complete", p.OnUI(Function()
                                                   d.qtxtReason.Text = "SICK"
                                                   d.grdAuthDetails("AcctDesc", 1).Value = "SPECIAL ED 2"
                                                   d.tsbSave.PerformClick()
                                                   Return d.SSManager.getStatusMessage
                                               End Function))
        Dim header = Stored(p, "masterfile-authcodes.txt").Single(Function(l) l.Substring(15, 20) = "00000000000000001001")
        Assert.Equal("SICK", header.Substring(245, 16).Trim)
        Assert.Equal("14050900", header.Substring(470, 8))
        Assert.Equal("JDOE", header.Substring(502, 8).Trim)
        Assert.Contains(Stored(p, "masterfile-authlines.txt"), Function(l) l.StartsWith("001202600000000000000001001") AndAlso l.Substring(92, 40).Trim = "SPECIAL ED 2")
        CloseDiscarding(p, d)
        CloseDiscarding(p, list)
    End Sub

    ' J16: on frmAuthMaint a status change of the selected codes is saved (08/03); a code flagged for
    ' deletion is removed (08/04), but not one that still has account lines (result code 05).
    <Fact>
    Public Sub AuthCodes_StatusChangeAndDelete()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "SC16 Authorization Codes")
        Dim list = CType(OpenModal(p, Function() Main.tsmChange), frmAuthMaint)
        Dim g = list.grdAuthorizationCodes
        Dim rowOf As Func(Of String, Integer) = Function(code) g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colACCode").Value).EndsWith(code)).Index
        ' No code has been deleted, so no one shows in the delete audit column.
        Assert.Equal("", p.OnUI(Function() CStr(g("colACDelAuditID", rowOf("1002")).Value & "").Trim))
        p.OnUI(Sub()
                   RunningProgram.EnterCell(g("colACCheckBox", rowOf("1002")), "True")
                   RunningProgram.EnterCell(g("colACCheckBox", rowOf("1009")), "True")
                   ' A tick taken back is not changed.
                   RunningProgram.EnterCell(g("colACCheckBox", rowOf("1001")), "True")
                   RunningProgram.EnterCell(g("colACCheckBox", rowOf("1001")), "False")
                   list.qcmbStatusChange.SelectedValue = "S"
                   list.btnChangeSelected.PerformClick()
                   list.tsbSave.PerformClick()
               End Sub)
        Dim statusOf = Function(code As String) Stored(p, "masterfile-authcodes.txt").Single(Function(l) l.Substring(15, 20).EndsWith(code)).Substring(261, 1)
        Assert.Equal("A S S", statusOf("1001") & " " & statusOf("1002") & " " & statusOf("1009"))

        Dim status = p.OnUI(Function()
                                For Each code In {"1009", "1001"}
                                    g.CurrentCell = g.Item("colACCode", rowOf(code))
                                    list.tsbDelete.PerformClick()
                                Next
                                list.tsbSave.PerformClick()
                                Return list.SSManager.getStatusMessage
                            End Function)
        Assert.Equal("Code 00000000000000001001 has detail records. Delete not allowed.", status)
        Dim codes = Stored(p, "masterfile-authcodes.txt").Select(Function(l) l.Substring(15, 20)).ToList
        Assert.DoesNotContain("00000000000000001009", codes)
        Assert.Contains("00000000000000001001", codes)
        ' After the refused delete, the next save still goes through.
        p.OnUI(Sub()
                   RunningProgram.EnterCell(g("colACCheckBox", rowOf("1002")), "True")
                   list.qcmbStatusChange.SelectedValue = "A"
                   list.btnChangeSelected.PerformClick()
                   list.tsbSave.PerformClick()
               End Sub)
        Assert.Equal("A", statusOf("1002"))
        CloseDiscarding(p, list)
    End Sub

    ' J17: SC22 lists the employee cross references; Change opens frmEmpMaint on the selected one, Next
    ' steps through the grid, Save changes the record (09/03, 139 characters); Next after Save starts again
    ' at the first row (the grid, filled again by the save, has no current row).
    <Fact>
    Public Sub EmpXref_ChangeStepAndSave()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "SC22 Employee Cross Reference")
        Dim names = p.OnUI(Function() Main.grdEmpMaint.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList)
        Assert.Equal(New String() {"BAKER, ANNA M", "CARTER, BRIAN J"}, names.Take(2).ToArray)
        p.OnUI(Sub() Main.tsmChange.PerformClick())
        Dim f = p.OnUI(Function() Application.OpenForms.OfType(Of frmEmpMaint).Last)
        Assert.Equal("BAKER, ANNA M", p.OnUI(Function() f.qtxtEmpName.Text))
        p.OnUI(Sub()
                   f.tsbNext.PerformClick()
                   f.qtxtUnitsWorked.Text = "3.25"
                   f.tsbSave.PerformClick()
               End Sub)
        Assert.Equal("CARTER, BRIAN J", p.OnUI(Function() f.qtxtEmpName.Text))
        p.OnUI(Sub() f.tsbNext.PerformClick())
        Assert.Equal("BAKER, ANNA M", p.OnUI(Function() f.qtxtEmpName.Text))
        Dim rec = Stored(p, "masterfile-empxref.txt").Single(Function(l) l.Substring(3, 9) = "222334444")
        Assert.Equal(139, rec.Length)
        Assert.Equal("001222334444A000000102CAL1", rec.Substring(0, 26))
        Assert.Equal("00000325", rec.Substring(83, 8))
        Assert.Equal("JDOE", rec.Substring(115, 8).Trim)
        CloseDiscarding(p, f)
    End Sub

    ' J17: Add New opens frmEmpMaint empty; Get Employee (dlgGetNextEmployee, HRELSX 02/01 by external
    ' reference) fills it; Save adds the record (09/02) and Delete removes it (09/04).
    <Fact>
    Public Sub EmpXref_AddThroughGetEmployeeAndDelete()
        Dim p = RunningProgram.Instance()
        ClickNode(p, "SC22 Employee Cross Reference")
        p.OnUI(Sub() Main.tsmAddNew.PerformClick())
        Dim f = p.OnUI(Function() Application.OpenForms.OfType(Of frmEmpMaint).Last)
        p.Start(Sub() f.tsbGetNewEmployee.PerformClick())
        Dim dlg = CType(p.NextModal(), dlgGetNextEmployee)
        p.OnUI(Sub()
                   dlg.txtID.Text = "103"
                   dlg.tsbSearch.PerformClick()
               End Sub)
        Dim until = Now.AddSeconds(10)
        Do Until p.OnUI(Function() f.qtxtEmpName.Text <> "") OrElse Now > until
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal("DAVIS, CARLA R", p.OnUI(Function() f.qtxtEmpName.Text))
        p.OnUI(Sub()
                   f.qtxtCalCode.Text = "CAL2"
                   f.qtxtUnitsWorked.Text = "1"
                   f.tsbSave.PerformClick()
               End Sub)
        Assert.Contains(Stored(p, "masterfile-empxref.txt"), Function(l) l.StartsWith("001333445555A000000000CAL2") AndAlso l.Substring(83, 8) = "00000100")
        p.OnUI(Sub() f.tsbDelete.PerformClick())
        Assert.DoesNotContain(Stored(p, "masterfile-empxref.txt"), Function(l) l.Substring(3, 9) = "333445555")
        CloseDiscarding(p, f)
    End Sub

End Class
