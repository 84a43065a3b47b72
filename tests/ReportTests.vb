' J9: the STT110-STT180 report screens, opened from the main form's task tree (ReportLauncher.LaunchReport ->
' frmSTT110) and submitted with their own buttons to the server stand-in (11/00), job script, presets.
' J10: a report request given on the command line (ExternalReportRequestManager).
Imports System.IO
Imports System.Reflection
Imports BRIVOZA

''' <summary>
''' Each test opens a report screen through the main form's tree, drives it on the UI thread through
''' the shared RunningProgram and checks the recorded job by reading jobs.txt in the program's data
''' folder.
''' </summary>
Public Class ReportTests

    Private ReadOnly p As RunningProgram = RunningProgram.Instance()

    ''' <summary>Double-clicks the task's node in the main form's tree; the report screen opens modal.</summary>
    Private Function OpenFromTree(ByVal task As String) As frmSTT110
        ' Start is used instead of OnUI because the screen opens modal and the double-click would
        ' not return until it closed; NextModal then hands back the open screen.
        p.Start(Sub() RunningProgram.DoubleClickTask(task))
        Return CType(p.NextModal(), frmSTT110)
    End Function

    ''' <summary>Sets the inputs and presses Submit: the status line and the job row recorded under its number.</summary>
    Private Function Submit(ByVal f As frmSTT110, ByVal setInputs As Action) As Tuple(Of String, String())
        ' Setting the inputs and pressing Submit in one UI-thread call makes the status read
        ' afterwards the one this submit left.
        Dim status = p.OnUI(Function()
                                setInputs()
                                f.tsbSubmit.PerformClick()
                                Return f.SSManager.getStatusMessage()
                            End Function)
        ' A job number is taken only from a status that ends in "Job No: " and digits; for
        ' example, "... Job No: 42" gives 42.
        Dim m = Text.RegularExpressions.Regex.Match(status, "Job No: (\d+)$")
        ' jobs.txt rows are split on "|" with the job number in the first field; a refused submit
        ' has no match, so row is Nothing and tests that check only the status never read the
        ' file.
        Dim row = If(m.Success, File.ReadAllLines(Path.Combine(p.DataFolder, "jobs.txt")).Select(Function(l) l.Split("|"c)).FirstOrDefault(Function(r) r(0) = m.Groups(1).Value), Nothing)
        Return Tuple.Create(status, row)
    End Function

    Private Sub CloseScreen(ByVal f As frmSTT110)
        p.OnUI(Sub() f.tsbClose.PerformClick())
    End Sub

    ''' <summary>District 001, year 2026, site 0000, stream file, district 01, FY 26 (user JDOE).</summary>
    Private Const RequestStart As String = "00120260000STT100ST.!PJSCH.!PACT         0126"

    ''' <summary>
    ''' fields both sets the screen's inputs and is the expected tail of the job row; reportOption
    ''' picks the title from GetReportTitle and follows RequestStart in that row.
    ''' </summary>
    <Theory>
    <InlineData("STT110", 1, "20260316")>
    <InlineData("STT120", 2, "0326")>
    <InlineData("STT130", 3, "0426Y")>
    <InlineData("STT140", 4, "10M")>
    <InlineData("STT160", 6, "10SY")>
    <InlineData("STT170", 8, "YN")>
    <InlineData("STT180", 7, "123456789Y")>
    Public Sub ReportScreen_SubmitFromTree_RecordsJobAndShowsNumber(ByVal task As String, ByVal reportOption As Integer, ByVal fields As String)
        Dim f = OpenFromTree(task)
        Dim r = Submit(f, Sub()
                              Select Case task
                                  Case "STT110" : f.dtpDate.Value = Date.ParseExact(fields, "yyyyMMdd", Nothing)
                                  ' For "0426Y", the month/year box gets "0426" and YTD is ticked
                                  ' because the text ends in Y.
                                  Case "STT120", "STT130" : f.mtxtMonthYear.Text = fields.Substring(0, 4) : f.chkYTD.Checked = fields.EndsWith("Y")
                                  Case "STT140", "STT150", "STT160"
                                      ' FindString selects the first item that starts with the
                                      ' three characters, so "10M" picks "10M - OCTOBER MONTHLY".
                                      f.cboPayrollCycle.SelectedIndex = f.cboPayrollCycle.FindString(fields.Substring(0, 3))
                                      f.chkSummary.Checked = fields.EndsWith("Y")
                                  Case "STT170" : f.chkAddFiscalYear.Checked = True : f.chkSSNMask.Checked = False
                                  Case "STT180" : f.mtxtSubID.Text = fields.Substring(0, 9) : f.chkSSNMask.Checked = True
                              End Select
                          End Sub)
        ' The screen is closed before the asserts, so a failed assert leaves no modal screen open.
        CloseScreen(f)
        Assert.StartsWith("Report request processed successfully. Job No: ", r.Item1)
        Dim title = modGlobal.GetReportTitle(reportOption)
        ' Skip(1) drops the job number; what is left is the task, the user and the request text:
        ' RequestStart, the option, the title padded to 50, then fields.
        Assert.Equal(New String() {task, "JDOE", RequestStart & reportOption & title.PadRight(50) & fields}, r.Item2.Skip(1).ToArray)
    End Sub

    <Fact>
    Public Sub JobScript_NoneBeforeSubmit_ThenJobNumberAndScriptLines()
        Dim f = OpenFromTree("STT170")
        p.Start(Sub() f.tsbJobScript.PerformClick())
        Dim box = p.NextModal()
        Assert.Equal("No jobs available to be evaluated", RunningProgram.MessageText(box))
        ' Before any submit, Job Script only shows a message box, which is answered so the screen
        ' can go on.
        p.Answer(box)
        Dim r = Submit(f, Sub()
                              f.chkAddFiscalYear.Checked = False : f.chkSSNMask.Checked = True
                          End Sub)
        p.Start(Sub() f.tsbJobScript.PerformClick())
        Dim viewer = CType(p.NextModal(), frmJobScriptViewer)
        Dim shown = p.OnUI(Function() viewer.lblJobNumber.Text & "|" & viewer.rtbJobScript.Text)
        p.OnUI(Sub() viewer.btnClose.PerformClick())
        CloseScreen(f)
        Assert.StartsWith("Job No: " & r.Item2(0) & "|!JOB STT170,JDOE.HRE", shown)
        ' PARM=8 is STT170's option number, and INFO "NY" follows fiscal year unticked, then SSN
        ' mask ticked.
        Assert.Contains("!RUN STT100ST.!PJSCH.!PACT;PARM=8;INFO=""NY""", shown)
    End Sub

    <Fact>
    Public Sub Inputs_CheckedBeforeSubmit_NoJob()
        Dim f = OpenFromTree("STT120")
        ' Month 13 is refused on the screen itself, so no job is recorded and only the status is
        ' checked.
        Assert.Equal("Please enter a valid month and year (MM/YY).", Submit(f, Sub() f.mtxtMonthYear.Text = "1326").Item1)
        CloseScreen(f)
        f = OpenFromTree("STT180")
        Assert.Equal("Please enter the substitute's 9-digit ID.", Submit(f, Sub() f.mtxtSubID.Text = "12345").Item1)
        CloseScreen(f)
    End Sub

    <Fact>
    Public Sub PayrollCycles_OfTheDistrictInCycleOrder_UnknownCycleRefusedByServer()
        Dim f = OpenFromTree("STT160")
        Dim items = p.OnUI(Function() f.cboPayrollCycle.Items.Cast(Of String).ToArray)
        Assert.Equal(New String() {"09M - SEPTEMBER MONTHLY", "10M - OCTOBER MONTHLY", "10S - OCTOBER SUPPLEMENTAL"}, items)
        Dim r = Submit(f, Sub()
                              ' Clearing the selection and typing "11M" sends a cycle that is not
                              ' in the list, and the refusal comes back from the server in the
                              ' status.
                              f.cboPayrollCycle.SelectedIndex = -1
                              f.cboPayrollCycle.Text = "11M"
                          End Sub)
        Assert.Equal("Report request failed. (PAYROLL CYCLE 11M NOT FOUND)", r.Item1)
        Assert.Equal("Please select a payroll cycle.", Submit(f, Sub() f.cboPayrollCycle.Text = "").Item1)
        CloseScreen(f)
    End Sub

    <Fact>
    Public Sub Presets_SavedInXDSSettingsAndReadBackPerReport()
        Dim f = OpenFromTree("STT130")
        p.OnUI(Sub()
                   f.mtxtMonthYear.Text = "0526" : f.chkYTD.Checked = True
                   f.tsbSaveReportPreset.PerformClick()
                   f.mtxtMonthYear.Text = "" : f.chkYTD.Checked = False
                   ' The values are cleared between Save and Retrieve, so the restored values can
                   ' only come from the preset.
                   f.tsbRetrieveReportPreset.PerformClick()
               End Sub)
        Assert.Equal("05/26 True", p.OnUI(Function() f.mtxtMonthYear.Text & " " & f.chkYTD.Checked))
        CloseScreen(f)
        ' Kept on close (Retain Presets on Exit): the SSN mask flag is read after the ID / the create flag.
        f = OpenFromTree("STT180")
        p.OnUI(Sub()
                   f.mtxtSubID.Text = "987654321" : f.chkSSNMask.Checked = True
               End Sub)
        ' These values are never saved as a preset, yet the next open shows them, kept on close;
        ' the ID comes back masked as 987-65-4321.
        CloseScreen(f)
        f = OpenFromTree("STT180")
        Assert.Equal("987-65-4321 True", p.OnUI(Function() f.mtxtSubID.Text & " " & f.chkSSNMask.Checked))
        p.OnUI(Sub() f.chkSSNMask.Checked = False)
        CloseScreen(f)
        ' The setting under GENERAL/STT180 joins the ID with the mask flag as Y or N, so the
        ' unticked mask gives "987654321N".
        Assert.Equal("987654321N", p.OnUI(Function() TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "STT180", "")))
        f = OpenFromTree("STT170")
        p.OnUI(Sub()
                   f.chkAddFiscalYear.Checked = True : f.chkSSNMask.Checked = False
               End Sub)
        CloseScreen(f)
        f = OpenFromTree("STT170")
        Assert.Equal("True False", p.OnUI(Function() f.chkAddFiscalYear.Checked & " " & f.chkSSNMask.Checked))
        CloseScreen(f)
    End Sub

    ' J10: the program started with a report named on its command line runs that report's screen, and its
    ' Sub main ends when the screen is closed, without the main form.
    <Fact>
    Public Sub CommandLineRequest_RunsTheReportScreenWithoutMainForm()
        ' done is set on the background thread only once main returns.
        Dim done As Boolean
        p.Start(Sub()
                    EntryPoint.main(p.Arguments.Concat({"STT120", "group=jobwar"}).ToArray)
                    done = True
                End Sub)
        Dim f = CType(p.NextModal(), frmSTT110)
        Assert.Equal("SCHOOL BUSINESS", p.OnUI(Function() f.Text))
        Dim r = Submit(f, Sub() f.mtxtMonthYear.Text = "0626")
        CloseScreen(f)
        Dim until = Now.AddSeconds(20)
        ' Polls for up to 20 seconds, because main ends only after the screen has closed.
        While Not p.OnUI(Function() done) AndAlso Now < until : Threading.Thread.Sleep(100) : End While
        Assert.True(done)
        ' Item2(1) is the job row's task field, so the command-line request recorded an STT120
        ' job.
        Assert.Equal("STT120", r.Item2(1))
    End Sub

End Class
