' J1-J4: employees on the main form - search by SSN / ext ref / name (HRELSX 02/01), select and step with
' masking, "Selected Employee/List" (recently viewed, employee lists 03/01 and 03/05, clear, copy to grid), and
' the recently viewed list kept across runs (QHRE/PROSET 08/02 save, 08/01 load).
Imports System.IO
Imports BRIVOZA

Public Class EmployeeTests

    Private Shared ReadOnly Property Main As frmMain
        Get
            Return EntryPoint._mainForm
        End Get
    End Property

    ''' <summary>Picks district, Include Terminated and tab, types the value and presses Enter (run on the UI thread).</summary>
    Private Shared Sub TypeSearch(ByVal district As String, ByVal terminated As Boolean, ByVal tab As Integer, ByVal value As String)
        Main.cboDistricts.SelectedItem = district
        Main.chkTerminated.Checked = terminated
        Main.tabSearch.SelectedIndex = tab
        Dim box As Control = If(tab = 0, Main.mskSSN, If(tab = 1, CType(Main.txtExtRef, Control), Main.txtName))
        box.Text = value
        RunningProgram.Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>The results grid: raw SSN, the SSN/ext ref column as shown, the term date column.</summary>
    Private Shared Function Rows() As String()
        Return Main.grdResults.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(4).Tag) & " " & CStr(r.Cells(4).Value) & " " & CStr(r.Cells(11).Value)).ToArray
    End Function

    Private Shared Function Search(ByVal p As RunningProgram, ByVal district As String, ByVal terminated As Boolean, ByVal tab As Integer, ByVal value As String) As String()
        Return p.OnUI(Function()
                          TypeSearch(district, terminated, tab, value)
                          Return Rows()
                      End Function)
    End Function

    ''' <summary>Searches and selects the first employee found, as Select does, so that he is recently viewed.</summary>
    Private Shared Sub View(ByVal p As RunningProgram, ByVal ssn As String)
        Search(p, "01", False, 0, ssn)
        p.OnUI(Sub() Main.tsbSelect.PerformClick())
    End Sub

    ''' <summary>A key press reaching the control as the keyboard's does, through its window procedure (run it on the UI thread).</summary>
    Private Shared Sub PressKey(ByVal c As Control, ByVal key As Keys)
        Dim m = Message.Create(c.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        c.GetType.GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {m})
    End Sub

    Private Shared Function RecentTags() As List(Of Object)
        Dim cmb = Main.cmbRecentlyViewed1
        Return Enumerable.Range(0, cmb.ListCount).Select(Function(i) cmb.ListItemTag(i)).ToList
    End Function

    ' J1
    <Fact>
    Public Sub Search_BySSNExtRefAndName_FollowsDistrictTerminatedFlagAndGETEMX()
        Dim p = RunningProgram.Instance()
        ' "Baker" sounds like BECKER too; active only; sorted by name; own district masked by GETEMX byte 11 ("5").
        Assert.Equal({"111223333 000-00-3333 ", "777889999 000-00-9999 "}, Search(p, "01", False, 2, "Baker"))
        ' "Last/, First" is the exact last name; Include Terminated brings the terminated one with her term date.
        Assert.Equal({"555667777 000-00-7777 06302025"}, Search(p, "01", True, 2, "Baker/, E"))
        Assert.Equal({"222334444 000-00-4444 "}, Search(p, "01", False, 0, "2223"))
        ' Other district: GETEMX byte 12 ("L") shows the ext ref; the typed "203" is sent as "000203".
        Assert.Equal({"345678912 000203 01312025"}, Search(p, "02", True, 1, "203"))
        Assert.Equal("000203", p.OnUI(Function() Main.txtExtRef.Text))
    End Sub

    <Fact>
    Public Sub Search_EmptyEntryMalformedNameOrNoMatch_GivesTheCodesMessages()
        Dim p = RunningProgram.Instance()
        Dim errors = p.OnUI(Function()
                                TypeSearch("01", False, 2, "  ")
                                Dim nameError = Main.ErrorProvider1.GetError(Main.txtName)
                                TypeSearch("01", False, 1, "")
                                Return {nameError, Main.ErrorProvider1.GetError(Main.txtExtRef)}
                            End Function)
        Assert.Equal({"Please type a name to search", "Please type an External reference number to search"}, errors)
        ' A name with no last name (refused by the server) and a name nobody has end the same way.
        For Each value In {", Anna", "Zzyzx"}
            p.Start(Sub() TypeSearch("01", True, 2, value))
            Dim box = p.NextModal()
            Assert.Equal("No employees matching the specification were found", RunningProgram.MessageText(box))
            p.Answer(box)
        Next
    End Sub

    ' J2
    <Fact>
    Public Sub Select_ShowsPanelMaskedByGUIEMPID_AndStepsThroughResults()
        Dim p = RunningProgram.Instance()
        Search(p, "01", True, 2, "Baker")
        Dim shown = p.OnUI(Function()
                               Dim seen As New List(Of String)
                               Dim note = Sub() seen.Add(Main.SelectedEmployee.SSN & " " & Main.lblSSNCaption.Text)
                               Main.tsbLast.PerformClick() : note()
                               Main.tsbPrevious.PerformClick() : note()
                               Main.tsbFirst.PerformClick() : note()
                               Main.tsbNext.PerformClick() : note()
                               Main.grdResults.CurrentCell = Main.grdResults(0, 2)
                               Main.tsbSelect.PerformClick() : note()
                               Return seen
                           End Function)
        ' GUIEMPID "S*****@@@@": only the last four digits come from the SSN.
        Assert.Equal({"777889999 SSN : ***-**-9999", "555667777 SSN : ***-**-7777", "111223333 SSN : ***-**-3333",
                      "555667777 SSN : ***-**-7777", "777889999 SSN : ***-**-9999"}, shown)
    End Sub

    ' J1: F1 in the name box shows the name formats; the form sees the key first (KeyPreview), as it must for
    ' Ctrl+Enter on the results, which selects the highlighted employee.
    <Fact>
    Public Sub Search_F1InTheNameBoxShowsTheNameFormats()
        Dim p = RunningProgram.Instance()
        p.Start(Sub()
                    Main.tabSearch.SelectedIndex = 2
                    RunningProgram.Raise(Main.txtName, "OnEnter", EventArgs.Empty)
                    PressKey(Main.txtName, Keys.F1)
                End Sub)
        Dim box = p.NextModal(5)
        Assert.StartsWith("Enter last name/first name of the employee", RunningProgram.MessageText(box))
        p.Answer(box)
    End Sub

    ' The user's USERSEC record GUIEMPID on the server, read at the next start.
    <Fact>
    Public Sub Select_MaskingFollowsGUIEMPIDModes()
        Dim p = RunningProgram.Instance()
        Dim shown As New List(Of String)
        Try
            For Each setting In {"1@@@******6", "2*********8", "#", "          6"}
                p.SetUserSec("GUIEMPID", setting)
                p.OnUI(Sub() RunningProgram.Restart())
                View(p, "1112")
                shown.Add(p.OnUI(Function() Main.lblSSNCaption.Text & If(Main.lblExtRefCaption.Visible, " / " & Main.lblExtRefCaption.Text, "")))
            Next
        Finally
            p.SetUserSec("GUIEMPID", "S*****@@@@")
            p.OnUI(Sub() RunningProgram.Restart())
        End Try
        Assert.Equal({"SSN : 111-**-**** / Ext Ref# : 000101", "Ext Ref# : 00000101 / SSN : ***-**-****", "Ext Ref# : 000101",
                      "SSN : 111-22-3333"}, shown)
    End Sub

    ' J3
    <Fact>
    Public Sub SelectedEmployeeList_PicksListsAndRecentEmployees_ClearsAndCopiesToGrid()
        Dim p = RunningProgram.Instance()
        View(p, "1112")
        Dim listRows = p.OnUI(Function()
                                  Dim tags = RecentTags()
                                  Assert.Contains("Substitute teachers", tags.OfType(Of Employee.EMPLOYEE_LIST).Select(Function(l) Trim(l.Description)))
                                  Main.cmbRecentlyViewed1.SelectedIndex = tags.FindIndex(Function(t) TypeOf t Is Employee.EMPLOYEE_LIST AndAlso Trim(CType(t, Employee.EMPLOYEE_LIST).Description) = "Teachers")
                                  Return Rows().Select(Function(r) r.Substring(0, 9)).ToArray
                              End Function)
        ' Members come in key order (GetEmployeesInList sorts them).
        Assert.Equal({"333445555", "444556666", "777889999"}, listRows)
        Dim picked = p.OnUI(Function()
                                Main.cmbRecentlyViewed1.SelectedIndex = RecentTags().FindIndex(Function(t) TypeOf t Is Employee AndAlso CType(t, Employee).SSN = "111223333")
                                Dim ssn = Main.SelectedEmployee.SSN
                                RunningProgram.Raise(Main.picDeleteRecentlyViewedList, "OnClick", EventArgs.Empty)
                                Return ssn & " " & RecentTags().OfType(Of Employee).Count
                            End Function)
        Assert.Equal("111223333 0", picked)

        View(p, "1112")
        View(p, "2223")
        p.Start(Sub() RunningProgram.Raise(Main.picAddListToGrid, "OnClick", EventArgs.Empty))
        Dim dlg = CType(p.NextModal(), dlgCopyEmployeesFromListToGrid)
        Assert.Equal(2, p.OnUI(Function() dlg.clbEmployees.CheckedItems.Count))
        p.Answer(dlg, DialogResult.OK)
        Dim until = Now.AddSeconds(20)
        While p.OnUI(Function() Main.grdResults.Rows.Count) < 2 AndAlso Now < until
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal({"111223333", "222334444"}, p.OnUI(Function() Rows().Select(Function(r) r.Substring(0, 9)).ToArray))
    End Sub

    ' J4
    <Fact>
    Public Sub RecentlyViewed_SavedAtExitAndLoadedAtNextStart()
        Dim p = RunningProgram.Instance()
        View(p, "4445")
        Dim loaded = p.OnUI(Function()
                                RunningProgram.Restart()
                                Return RecentTags().OfType(Of Employee).Select(Function(e) e.District & e.SSN).ToList
                            End Function)
        Assert.Contains("01444556666", loaded)
        Assert.Contains("|RECENTLYVIEWED|", File.ReadAllText(Path.Combine(p.DataFolder, "savedobjects.txt")))
    End Sub

End Class
