' J5-J8: the substitute tasks STT010, STT011, STT012 and STT020, opened by a double-click in the task tree
' (MaintLauncher) for the employee selected in the main form, against the server stand-in.
Imports System.IO

Public Class SubstituteTests

    Private Const ANNA As String = "111223333"    ' substitute with assignments in fiscal year 2026
    Private Const BRIAN As String = "222334444"   ' substitute without assignments in 2026
    Private Const DAVID As String = "444556666"   ' teacher, not a substitute
    Private Const GAIL As String = "777889999"    ' substitute whose weeks of 2025-10-20 (saved) and 2025-10-27 (checks) STT010 tests use

    Private Shared Function Main() As BRIVOZA.frmMain
        Return BRIVOZA.EntryPoint._mainForm
    End Function

    ''' <summary>Searches the employee by SSN in the main form (Enter in the SSN box) and selects the result.</summary>
    Private Shared Sub SelectEmployee(ByVal p As RunningProgram, ByVal ssn As String)
        p.OnUI(Sub()
                   Main.tabSearch.SelectedIndex = 0
                   Main.mskSSN.Text = ssn
                   RunningProgram.Raise(Main.mskSSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
               End Sub)
        Threading.Thread.Sleep(500)
        p.OnUI(Sub()
                   Main.grdResults.CurrentCell = Main.grdResults(0, 0)
                   Main.tsbSelect.PerformClick()
               End Sub)
        Assert.Equal(ssn, p.OnUI(Function() Main.SelectedEmployee.SSN))
    End Sub

    ''' <summary>Double-clicks the task's node in the tree; the screen (or message box) it opens is returned.</summary>
    Private Shared Function OpenTask(ByVal p As RunningProgram, ByVal task As String) As Form
        p.Start(Sub() RunningProgram.DoubleClickTask(task))
        Return Settled(p, p.NextModal())
    End Function

    ''' <summary>A window shows while its Load may still wait for the server (DoEvents); steps start after it.</summary>
    Private Shared Function Settled(ByVal p As RunningProgram, ByVal w As Form) As Form
        While p.OnUI(Function() New StackTrace().GetFrames().Any(Function(fr) fr.GetMethod().Name = "DoEvents"))
            Threading.Thread.Sleep(100)
        End While
        Return w
    End Function

    Private Shared Function StatusText(ByVal f As Form) As String
        Return String.Join("|", f.Controls.OfType(Of StatusStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).Select(Function(i) i.Text))
    End Function

    Private Shared Function Rows(ByVal dt As DataTable) As List(Of DataRow)
        Return dt.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted).ToList
    End Function

    ''' <summary>Enters a week-start date in STT010 and searches (Search button); the week's rows as "day teacher".</summary>
    Private Shared Function FindWeek(ByVal f As BRIVOZA.frmSTT010, ByVal monday As Date) As List(Of String)
        f.qdtpWeekStart.Value = monday
        f.tsbFindData.PerformClick()
        Return Rows(BRIVOZA.modGlobal.dtSubstituteAssignment).Select(Function(r) CDate(r("DateCol")).Day & " " & Trim(r("TeacherName").ToString)).OrderBy(Function(s) s).ToList
    End Function

    ''' <summary>The STT010 grid row of a day of the week shown.</summary>
    Private Shared Function DayRow(ByVal f As BRIVOZA.frmSTT010, ByVal day As Integer) As Integer
        Return f.qgrdWeek.Rows.Cast(Of DataGridViewRow).First(Function(r) CDate(r.Cells("DateCol").Value).Day = day).Index
    End Function

    ''' <summary>Enters values in a day's row as the user does, cell by cell: typed, or in a list cell the item shown
    ''' picked (Nothing leaves a cell as it is): Sch, TeacherName, SubjGrd, Pseudo, TY, Day, P.</summary>
    Private Shared Sub EnterRow(ByVal f As BRIVOZA.frmSTT010, ByVal day As Integer, ByVal values As String())
        Dim cols = {"Sch", "TeacherName", "SubjGrd", "Pseudo", "TY", "Day", "P"}
        For c = 0 To cols.Length - 1
            If values(c) IsNot Nothing Then RunningProgram.EnterCell(f.qgrdWeek(cols(c), DayRow(f, day)), values(c))
        Next
    End Sub

    ' J5: STT010 finds the substitute's week: the assignments and an empty row for each free work day.
    <Fact>
    Public Sub STT010_FindsTheWeekOfTheSelectedSubstitute()
        Dim p = RunningProgram.Instance()
        SelectEmployee(p, ANNA)
        Dim f = CType(OpenTask(p, "STT010"), BRIVOZA.frmSTT010)
        Try
            Assert.Equal("ANNA", p.OnUI(Function() f.qtxtFirst.Text))
            Assert.Equal("412 ELM ST", p.OnUI(Function() f.qtxtAddress.Text))
            Assert.Equal("CA", p.OnUI(Function() f.qtxtState.Text))
            Assert.Equal({"10 ", "6 DAVIS, CARLA R", "7 EVANS, DAVID L", "8 ", "9 "}, p.OnUI(Function() FindWeek(f, New Date(2025, 10, 6))))
            ' The list cells show their items' text, as the user reads them.
            Assert.Equal("1.0", p.OnUI(Function() CStr(f.qgrdWeek("Day", DayRow(f, 6)).FormattedValue)))
        Finally
            p.OnUI(Sub() f.Close())
        End Try
        ' The user's EMPMASK "4", read at the next start, shows the SSN with its first four digits zeroed.
        Try
            p.SetUserSec("EMPMASK", "4")
            p.OnUI(Sub() RunningProgram.Restart())
            SelectEmployee(p, ANNA)
            Dim g = CType(OpenTask(p, "STT010"), BRIVOZA.frmSTT010)
            Dim shown = p.OnUI(Function() g.qtxtSSN.Text)
            p.OnUI(Sub() g.Close())
            Assert.Equal("000023333", shown)
        Finally
            p.SetUserSec("EMPMASK", "*")
            p.OnUI(Sub() RunningProgram.Restart())
        End Try
    End Sub

    ' J5: STT010 saves the week with Save and Close (02/02/01 then 02/02/02): a row loaded from the server (its
    ' teacher checked by name, 10/03), a deleted row, a VACANCY row and a row whose teacher was chosen in the
    ' employee lookup (search by name, Return); reopened, the week reads back as saved.
    <Fact>
    Public Sub STT010_SavesTheWeek_AndReadsItBack()
        Dim p = RunningProgram.Instance()
        SelectEmployee(p, GAIL)
        Dim f = CType(OpenTask(p, "STT010"), BRIVOZA.frmSTT010)
        Assert.Equal({"20 EVANS, DAVID L", "21 DAVIS, CARLA R", "22 ", "23 ", "24 "}, p.OnUI(Function() FindWeek(f, New Date(2025, 10, 20))))
        p.Start(Sub()
                    f.qgrdWeek.CurrentCell = f.qgrdWeek(2, DayRow(f, 23))
                    RunningProgram.Raise(f.qgrdWeek, "OnCellClick", New DataGridViewCellEventArgs(2, DayRow(f, 23)))
                End Sub)
        Dim lookup = CType(Settled(p, p.NextModal()), BRIVOZA.frmEmployeeLookup)
        p.OnUI(Sub()
                   lookup.tabSearch.SelectedIndex = 2
                   lookup.txtName.Text = "DAVIS"
                   RunningProgram.Raise(lookup.txtName, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   lookup.tlStrpBttnReturn.PerformClick()
               End Sub)
        While p.OnUI(Function() lookup.Visible)
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal("DAVIS, CARLA RUTH", p.OnUI(Function() f.qgrdWeek("TeacherName", DayRow(f, 23)).Value.ToString))
        p.OnUI(Sub()
                   f.qgrdWeek.ClearSelection()
                   f.qgrdWeek.Rows(DayRow(f, 21)).Selected = True
                   f.tsbDelete.PerformClick()
                   EnterRow(f, 22, {"0301", "VACANCY", "ENG9", "P10001", "SI", Nothing, "2"})
                   EnterRow(f, 23, {"0101", Nothing, "GR4", "P10002", "LI", "1.0", Nothing})
                   f.tsbSaveClose.PerformClick()
               End Sub)
        Assert.False(p.OnUI(Function() f.Visible), p.OnUI(Function() StatusText(f)))
        Dim saved = File.ReadAllLines(Path.Combine(p.DataFolder, "stt_assignments.txt")).Where(Function(l) l.StartsWith("01|" & GAIL & "|202510")).ToList
        Assert.Equal({"01|777889999|20251020|01|0201|444556666|EVANS, DAVID L|MATH7|P10002|SI|    |03|0012500",
                      "01|777889999|20251022|01|0301||VACANCY|ENG9|P10001|SI|    |02|0012500",
                      "01|777889999|20251023|01|0101|333445555|DAVIS, CARLA RUTH|GR4|P10002|LI|0010|00|0015000"}, saved)
        Dim g = CType(OpenTask(p, "STT010"), BRIVOZA.frmSTT010)
        Try
            Assert.Equal({"20 EVANS, DAVID L", "21 ", "22 VACANCY", "23 DAVIS, CARLA RUTH", "24 "}, p.OnUI(Function() FindWeek(g, New Date(2025, 10, 20))))
        Finally
            p.OnUI(Sub() g.Close())
        End Try
    End Sub

    ' J5 rules: Save stops at the first bad row with the check's message and sends nothing: a sub ID not in
    ' PER-PAY (10/02) or not a substitute that year (04/01), a teacher name not found (10/03), a middle school
    ' without periods (type from the locations), a pseudo code the finance server does not know (GLD 07/02),
    ' a day that is not a workday.
    <Fact>
    Public Sub STT010_SaveChecksSubIDTeacherNameSchoolAndPseudoCode()
        Dim p = RunningProgram.Instance()
        SelectEmployee(p, GAIL)
        Dim f = CType(OpenTask(p, "STT010"), BRIVOZA.frmSTT010)
        Dim before = File.ReadAllText(Path.Combine(p.DataFolder, "stt_assignments.txt"))
        Dim save = Function(values As String())
                       Return p.OnUI(Function()
                                         EnterRow(f, 27, values)
                                         f.tsbSaveReportPreset.PerformClick()
                                         Return StatusText(f)
                                     End Function)
                   End Function
        Try
            p.OnUI(Function() FindWeek(f, New Date(2025, 10, 27)))
            Assert.Contains("Substitute ID not found in PER-PAY", save({"0101", "999999999", "GR1", "P10001", "SI", "1.0", Nothing}))
            Assert.Contains("No STT records found for this Sub ID", save({Nothing, DAVID, Nothing, Nothing, Nothing, Nothing, Nothing}))
            Assert.Contains("The entered teacher was not found.", save({Nothing, "NOBODY", Nothing, Nothing, Nothing, Nothing, Nothing}))
            Assert.Contains("Periods are required for middle and high schools.", save({"0201", BRIAN, Nothing, Nothing, Nothing, Nothing, Nothing}))
            Assert.Contains("Invalid Pseudo value.", save({"0101", Nothing, Nothing, "P00000", Nothing, Nothing, Nothing}))
            ' A day of the week shown that is not a workday (Thanksgiving); the week-start date moves back to its Monday
            ' when the user leaves it, so a late start date still checks the whole week.
            p.OnUI(Sub()
                       FindWeek(f, New Date(2025, 11, 28))
                       RunningProgram.Raise(f.qdtpWeekStart, "OnValidating", New System.ComponentModel.CancelEventArgs())
                   End Sub)
            Assert.Contains("This is not a workday.", save({"0301", "VACANCY", "ENG9", "P10001", "SI", Nothing, "02"}))
            Assert.Equal(before, File.ReadAllText(Path.Combine(p.DataFolder, "stt_assignments.txt")))
        Finally
            p.OnUI(Sub() f.Close())
        End Try
    End Sub

    ' J7: STT012 lists the district's absence types; a row added and a row deleted are saved and read back.
    <Fact>
    Public Sub STT012_AddsAndDeletesAbsenceTypes_AndReadsTheListBack()
        Dim p = RunningProgram.Instance()
        Dim f = CType(OpenTask(p, "STT012"), BRIVOZA.frmSTT012)
        Try
            Dim codes = Function() Rows(CType(f.qgrdAbs.DataSource, DataTable)).Select(Function(r) Trim(r("STTCode").ToString) & "/" & Trim(r("Call-in Code").ToString)).OrderBy(Function(c) c).ToList
            Assert.Equal({"LI/03", "LO/04", "PB/02", "SI/01"}, p.OnUI(codes))
            p.OnUI(Sub()
                       f.qgrdAbs.CurrentCell = f.qgrdAbs.Rows.Cast(Of DataGridViewRow).First(Function(r) Trim(r.Cells(0).Value.ToString) = "PB").Cells(0)
                       f.tsbDelete.PerformClick()
                       f.tsbAdd.PerformClick()
                       Dim dt = CType(f.qgrdAbs.DataSource, DataTable)
                       dt.Rows(dt.Rows.Count - 1).ItemArray = {"JD", "JURY DUTY", 110.0, "05"}
                       f.tsbSaveReportPreset.PerformClick()
                   End Sub)
            Assert.Contains("Teacher Absence Type saved.", p.OnUI(Function() StatusText(f)))
            Assert.Equal({"JD/05", "LI/03", "LO/04", "SI/01"}, p.OnUI(codes))
            Assert.Contains("01|JD|JURY DUTY|110.00|05", File.ReadAllLines(Path.Combine(p.DataFolder, "stt_absencetypes.txt")))
        Finally
            p.OnUI(Sub() f.Close())
        End Try
    End Sub

    ' J7 rules: a call-in code used twice, or a code without a description, is refused before anything is
    ' sent; closing with unsaved changes asks first, and No closes without saving.
    <Fact>
    Public Sub STT012_RefusesDuplicateCallInCodesAndCodesWithoutDescription()
        Dim p = RunningProgram.Instance()
        Dim f = CType(OpenTask(p, "STT012"), BRIVOZA.frmSTT012)
        Dim before = File.ReadAllText(Path.Combine(p.DataFolder, "stt_absencetypes.txt"))
        Dim save = Function(values As Object())
                       Return p.OnUI(Function()
                                         Dim last = f.qgrdAbs.Rows.Count - 1
                                         If Trim(CStr(f.qgrdAbs(0, last).Value & "")) <> "XX" Then
                                             f.tsbAdd.PerformClick()
                                             last += 1
                                         End If
                                         For c = 0 To 3
                                             f.qgrdAbs(c, last).Value = values(c)
                                         Next
                                         f.tsbSaveReportPreset.PerformClick()
                                         Return StatusText(f)
                                     End Function)
                   End Function
        Assert.Contains("Duplicate STT Call in Codes are not allowed.", save({"XX", "EXTRA", 100.0, "01"}))
        Assert.Contains("STT Description is required.", save({"XX", "", 100.0, "09"}))
        p.Start(Sub() f.Close())
        Dim ask = p.NextModal()
        Assert.Contains("unsaved changes", RunningProgram.MessageText(ask))
        p.Answer(ask, DialogResult.No)
        Assert.Equal(before, File.ReadAllText(Path.Combine(p.DataFolder, "stt_absencetypes.txt")))
    End Sub

    ' J8: STT020 finds a batch's import records; a corrected row is saved (Save and Close) and read back.
    <Fact>
    Public Sub STT020_FindsABatch_SavesACorrectedRecord_AndReadsItBack()
        Dim p = RunningProgram.Instance()
        Dim f = CType(OpenTask(p, "STT020"), BRIVOZA.frmSTT020)
        Dim find = Function(frm As BRIVOZA.frmSTT020)
                       frm.qtxtYear.Text = "26"
                       frm.qtxtBatchNumber.Text = "1"
                       frm.tsbFindData.PerformClick()
                       Return Rows(frm.qgrdWeek.DataSource).Select(Function(r) r("RecordSeqNumber").ToString & " " & r("Sub Name").ToString & " " & r("Job Status").ToString).ToList
                   End Function
        Assert.Equal({"0001 BAKER, ANNA M O", "0002 CARTER, BRIAN J O"}, p.OnUI(Function() find(f)))
        p.OnUI(Sub()
                   RunningProgram.EnterCell(f.qgrdWeek("colJobStatus", 1), "Cancelled")
                   f.tsbSaveClose.PerformClick()
               End Sub)
        Assert.False(p.OnUI(Function() f.Visible))
        Dim g = CType(OpenTask(p, "STT020"), BRIVOZA.frmSTT020)
        Try
            Assert.Equal({"0001 BAKER, ANNA M O", "0002 CARTER, BRIAN J C"}, p.OnUI(Function() find(g)))
        Finally
            p.OnUI(Sub() g.Close())
        End Try
    End Sub

    ' J8 rule: a row the server refuses (its key no longer names a stored record) keeps the form open and shows why.
    <Fact>
    Public Sub STT020_ShowsTheServersReasonForARefusedRow()
        Dim p = RunningProgram.Instance()
        Dim f = CType(OpenTask(p, "STT020"), BRIVOZA.frmSTT020)
        Try
            Dim result = p.OnUI(Function()
                                    f.qtxtYear.Text = "2026"
                                  f.tsbFindData.PerformClick()
                                    f.qgrdWeek("colRecSeqNum", 0).Value = "0099"
                                    f.tsbSaveClose.PerformClick()
                                    Return StatusText(f) & " / " & f.qgrdWeek("colUpdateStatus", 0).Value.ToString
                                End Function)
            Assert.Contains("Some records could not be updated. Check the Update Status column.", result)
            Assert.EndsWith("IMPORT RECORD NOT FOUND", result)
            Assert.True(p.OnUI(Function() f.Visible))
        Finally
            p.OnUI(Sub() f.Close())
        End Try
    End Sub

    ' J5/J6 rules: the launcher gives the code's messages for an employee who is not a substitute, and for a
    ' substitute without assignment history in the user's year (no screen opens).
    <Fact>
    Public Sub STT010_STT011_RefuseANonSubstituteAndASubstituteWithoutHistory()
        Dim p = RunningProgram.Instance()
        SelectEmployee(p, DAVID)
        Dim box = OpenTask(p, "STT010")
        Assert.Equal("Selected Employee is not a Substitute Teacher", RunningProgram.MessageText(box))
        p.Answer(box)
        SelectEmployee(p, BRIAN)
        p.OnUI(Sub() RunningProgram.DoubleClickTask("STT011"))
        Assert.Contains("No assignment history records for this substitute in fiscal year 2026", p.OnUI(Function() StatusText(Main)))
    End Sub

    ' J6: STT011 shows the substitute's totals and the year's history, outputs the grid (CSV) and prints the
    ' screen; another year is searched from the form.
    <Fact>
    Public Sub STT011_ShowsHistoryAndTotals_OutputsAndPrints_AndSearchesAnotherYear()
        Dim p = RunningProgram.Instance()
        SelectEmployee(p, ANNA)
        Dim f = CType(OpenTask(p, "STT011"), BRIVOZA.frmSTT011)
        Try
            Dim history = Function() Rows(CType(f.qgrdAssnHistory.DataSource, DataTable)).Select(Function(r) CDate(r(0)).ToString("MMdd") & " " & Trim(r(2).ToString)).ToList
            Assert.Equal({"0915 BECKER, GAIL", "1006 DAVIS, CARLA R", "1007 EVANS, DAVID L"}, p.OnUI(history))
            Assert.Equal({"13.5", "3.0", "1.0"}, p.OnUI(Function() {f.qtxtTotalDays.Text, f.qtxtCurrentPer.Text, f.qtxtCurrentDaysLT.Text}))
            Assert.Equal("1.0", p.OnUI(Function() f.qgrdAssnHistory(6, 1).FormattedValue.ToString))
            Dim since = Now.AddSeconds(-1)
            p.OnUI(Sub()
                       f.tsbGridoutput.PerformClick()
                       f.tsbPrintScreen.PerformClick()
                   End Sub)
            Dim csv = New DirectoryInfo(Path.GetTempPath).GetFiles("qgrdAssnHistory_*.csv").Where(Function(fi) fi.LastWriteTime >= since).Single
            Dim lines = File.ReadAllLines(csv.FullName)
            Assert.Equal(4, lines.Length)
            Assert.StartsWith("Date,SCH,Teacher Name,", lines(0))
            Assert.Contains("BECKER, GAIL", lines(1))
            Assert.Contains("Printed to ", p.OnUI(Function() StatusText(f)))
            p.OnUI(Sub()
                       f.qtxtYear.Text = "25"
                       f.tsbFindData.PerformClick()
                   End Sub)
            Assert.Empty(p.OnUI(history))
        Finally
            p.OnUI(Sub() f.Close())
        End Try
    End Sub

End Class
