' J11-J13: the SCS batch jobs (SCS500 authorization code generation, SCS510 export, the frmReport jobs
' SCS300/310/400/410/520/530), opened from the task tree and submitted to the server stand-in.
Imports System.IO

''' <summary>
''' Drives the running program's screens and checks the batch jobs they send to the server. Each
''' test opens a task by double-clicking its node in the tree, fills fields on the UI thread through
''' OnUI, and submits. It then reads jobs.txt in the data folder and checks the new job's fixed
''' positions. Submits that end in a message box are started with Start, and the box is taken with
''' NextModal and answered. The tests share one RunningProgram instance and its data files
''' (jobs.txt, users.txt, odometers.txt) and the user's security string. Tests that change these
''' restore them in Finally blocks so that later tests see the usual setup.
''' </summary>
Public Class BatchJobTests

    ''' <summary>
    ''' Each line of jobs.txt is split on "|". The tests read the job number from field 0, the task
    ''' from field 1 and the job data from field 3. When the file does not exist yet, the list is
    ''' empty, so the count taken before the first submit is 0.
    ''' </summary>
    Private Shared Function Jobs(ByVal p As RunningProgram) As List(Of String())
        Dim f = Path.Combine(p.DataFolder, "jobs.txt")
        If Not File.Exists(f) Then Return New List(Of String())
        Return File.ReadAllLines(f).Where(Function(l) l <> "").Select(Function(l) l.Split("|"c)).ToList
    End Function

    ''' <summary>Double-clicks the task's node in the main form's tree; the form it opens, if any.</summary>
    Private Shared Function OpenTask(Of T As Form)(ByVal p As RunningProgram, ByVal task As String) As T
        ' When no form of type T opens, for example when access is refused, this gives Nothing.
        ' When several are open, it gives the last one in the open-forms list.
        Return p.OnUI(Function()
                          RunningProgram.DoubleClickTask(task)
                          Return Application.OpenForms.OfType(Of T).LastOrDefault
                      End Function)
    End Function

    Private Shared Function Status(ByVal f As Form) As String
        ' Reads the first item of the form's first StatusStrip. This throws if the form has no
        ' StatusStrip.
        Return f.Controls.OfType(Of StatusStrip).First.Items(0).Text
    End Function

    ''' <summary>Runs a submit that ends in a message box; gives the box's text after answering it.</summary>
    Private Shared Function SubmitAndAnswer(ByVal p As RunningProgram, ByVal submit As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As String
        ' The submit goes through Start rather than OnUI, and the box is then taken from
        ' NextModal. The text is read while the box is still open, before it is answered.
        p.Start(submit)
        Dim box = p.NextModal()
        Dim text = RunningProgram.MessageText(box)
        p.Answer(box, answer)
        Return text
    End Function

    ''' <summary>Gives the user's record on the server the data type and starts the program again as a command line
    ''' that names a report does (sign-in, sockets), closing that report's screen.</summary>
    Private Shared Sub SignInWithDataType(ByVal p As RunningProgram, ByVal dataType As String)
        Dim f = Path.Combine(p.DataFolder, "users.txt")
        ' On JDOE's line, everything up to and including the last "|" is kept and the data type
        ' replaces the rest. All other lines are written back unchanged.
        File.WriteAllLines(f, File.ReadAllLines(f).Select(Function(l) If(l.StartsWith("JDOE|"), l.Substring(0, l.LastIndexOf("|"c) + 1) & dataType, l)).ToArray)
        ' "STT170" is appended to the program's arguments, so the start opens that report's screen
        ' as the next modal, which is closed right after.
        p.Start(Sub() BRIVOZA.EntryPoint.main(p.Arguments.Concat({"STT170"}).ToArray))
        Dim report = p.NextModal()
        p.OnUI(Sub() report.Close())
    End Sub

    ''' <summary>
    ''' The user's SCS500 security string. The tests replace only its first character to test access
    ''' levels 0 to 3, and SetUserSec restores this whole value afterwards. The text after "3230"
    ''' becomes the screen's default file name, as the MYCODES case shows.
    ''' </summary>
    Private Const SCS500_SEC As String = "3YYYN  3230AUTHGEN"

    ''' <summary>
    ''' Writes straight into the grid's cell values, with column 1 as the account and column 2 as
    ''' the percent of row i. The first test instead types through the editing control.
    ''' </summary>
    Private Shared Sub FillAccounts(ByVal f As BRIVOZA.frmSCS500, ByVal ParamArray rows()() As String)
        For i = 0 To rows.Length - 1
            f.grdMain(1, i).Value = rows(i)(0)
            f.grdMain(2, i).Value = rows(i)(1)
        Next
    End Sub

    <Fact>
    Public Sub SCS500_SubmitFromTree_SendsTheJobWithTheNextBatchID()
        Dim p = RunningProgram.Instance()
        Dim f = OpenTask(Of BRIVOZA.frmSCS500)(p, "SCS500")
        ' Percents: 60 typed on row 1, the 40 left filled in when row 2's account is entered.
        Dim pct = p.OnUI(Function()
                             f.qtxtBxRpTitle.Text = "SUB CODES"
                             f.qtxtAuthCodeRequested.Text = "5"
                             ' GotoCell takes the row first and then the column, while the grid
                             ' indexer takes the column first. So (0, 1) here is row 0's account
                             ' cell, and grdMain(2, 1) below is row 1's percent.
                             f.grdMain.GotoCell(0, 1, True)
                             f.grdMain.EditingControl.Text = "01000011105800"
                             f.grdMain.GotoCell(0, 2, True)
                             f.grdMain.EditingControl.Text = "60"
                             f.grdMain.GotoCell(1, 1, True)
                             f.grdMain.EditingControl.Text = "01650011105800"
                             ' Moving to row 1, column 3 leaves row 2's account cell, and that is
                             ' the point at which the remaining 100 - 60 = 40 is filled in with
                             ' three decimals.
                             f.grdMain.GotoCell(1, 3, False)
                             Return CStr(f.grdMain(2, 1).Value)
                         End Function)
        Assert.Equal("40.000", pct)
        ' The job count before the submit is taken as the index of the job this submit adds.
        Dim before = Jobs(p).Count
        Dim msg = SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick())
        Assert.StartsWith("Job Submission Successful #J", msg)
        Dim job = Jobs(p)(before)
        Assert.Equal("SCS500", job(1))
        Dim data = job(3)
        ' Job data positions are 0-based. At 80 comes the district (3), the year (4) and the
        ' title. At 137 comes the requested count "5", padded to 4. At 218 and 282 come the two
        ' accounts in 64-character fields.
        Assert.Equal(1637, data.Length)
        Assert.Equal("scs500st.!pjsch.!pact", data.Substring(50, 30).Trim)
        Assert.Equal("0012026SUB CODES", data.Substring(80, 16))
        Assert.Equal("0005", data.Substring(137, 4))
        Assert.Equal("01000011105800", data.Substring(218, 64).Trim)
        Assert.Equal("01650011105800", data.Substring(282, 64).Trim)
        ' Each percent takes 6 digits with 3 implied decimals, so 60 becomes "060000" and 40
        ' becomes "040000".
        Assert.Equal("060000040000", data.Substring(858, 12))
        Assert.Equal("N", data.Substring(1318, 1))
        ' The batch ID is the 6 digits at 1591. The status line must name both it and the job
        ' number.
        Dim batch = data.Substring(1591, 6)
        Assert.Matches("^\d{6}$", batch)
        ' Runs of spaces in the status text are collapsed before it is compared.
        Assert.Equal("Last Job #J" & job(0) & " Batch ID " & batch, Text.RegularExpressions.Regex.Replace(p.OnUI(Function() Status(f)), " +", " "))
        p.OnUI(Sub() f.Close())
    End Sub

    ' J11: a click on a row's lookup cell opens the GL account lookup; the account picked there fills the row
    ' (through the form's own poller, BackgroundWorker2) with the percent left.
    <Fact>
    Public Sub SCS500_AccountLookup_FillsThePickedAccountAndThePercentLeft()
        Dim p = RunningProgram.Instance()
        Dim f = OpenTask(Of BRIVOZA.frmSCS500)(p, "SCS500")
        Dim lookup = p.OnUI(Function()
                                ' Clear empties the grid first, so row 0's account is blank until
                                ' the lookup fills it.
                                f.tlStrpBttnClear.PerformClick()
                                f.grdMain.GotoCell(0, 0, False)
                                ' A left click at (5, 30) on the grid, with the current cell at
                                ' row 0, column 0, is what opens the lookup form.
                                RunningProgram.Raise(f.grdMain, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0))
                                ' Last throws if no form with this title has opened, so a missing
                                ' lookup fails here.
                                Return Application.OpenForms.Cast(Of Form).Last(Function(w) w.Text = "GL Account Lookup")
                            End Function)
        p.OnUI(Sub()
                   Dim list = lookup.Controls.OfType(Of ListBox).First
                   list.SelectedIndex = 2
                   RunningProgram.Raise(list, "OnDoubleClick", EventArgs.Empty)
               End Sub)
        Dim until = Now.AddSeconds(10)
        ' The account arrives later, through the form's background worker. The loop therefore
        ' polls every 100 ms for up to 10 seconds and then lets the assert decide.
        While p.OnUI(Function() CStr(f.grdMain(1, 0).Value)) = "" AndAlso Now < until
            Threading.Thread.Sleep(100)
        End While
        ' Dashes are taken out of the shown account before comparing. The only row takes the whole
        ' 100 percent.
        Assert.Equal({"01650011105800", "100.000"}, p.OnUI(Function() {CStr(f.grdMain(1, 0).Value).Replace("-", ""), CStr(f.grdMain(2, 0).Value)}))
        p.OnUI(Sub() f.Close())
    End Sub

    ''' <summary>Clears the screen, enters the account rows and submits; gives the status message.</summary>
    Private Shared Function TrySubmit(ByVal p As RunningProgram, ByVal f As BRIVOZA.frmSCS500, ByVal ParamArray rows()() As String) As String
        ' Meant only for submits the form refuses with a status-bar message. A successful submit
        ' shows a message box, and that is handled through SubmitAndAnswer instead.
        Return p.OnUI(Function()
                          f.tlStrpBttnClear.PerformClick()
                          FillAccounts(f, rows)
                          f.tlStrpBttnSubmit.PerformClick()
                          Return Status(f)
                      End Function)
    End Function

    <Fact>
    Public Sub SCS500_Checks_RefuseBadAccountsPercentsAndMissingOdometer()
        Dim p = RunningProgram.Instance()
        Dim f = OpenTask(Of BRIVOZA.frmSCS500)(p, "SCS500")
        Dim before = Jobs(p).Count
        ' 60 + 30 is 90, so the total check refuses it.
        Assert.Equal("Percent must add up to 100", TrySubmit(p, f, {"01000011105800", "60.000"}, {"01650011105800", "30.000"}))
        Assert.Equal("Invalid account class", TrySubmit(p, f, {"01999911105800", "100.000"}))
        Assert.Equal("Percent is required when Account is entered", TrySubmit(p, f, {"01000011105800", ""}))
        Assert.Equal("Account is required when Percent is entered", TrySubmit(p, f, {"", "100.000"}))
        ' No batch ID: the district's odometer is not set up on the server.
        Dim odometers = Path.Combine(p.DataFolder, "odometers.txt")
        Dim saved = File.ReadAllLines(odometers)
        ' Removes district 01's line from odometers.txt. The Finally block writes the saved lines
        ' back so that later submits still get a batch ID.
        File.WriteAllLines(odometers, saved.Where(Function(l) Not l.StartsWith("01|")).ToArray)
        Try
            Assert.Equal("The odometer is not setup.", TrySubmit(p, f, {"01000011105800", "100.000"}))
        Finally
            File.WriteAllLines(odometers, saved)
        End Try
        ' None of the refused submits above may have added a job.
        Assert.Equal(before, Jobs(p).Count)
        ' Leaving the year box again after the rows are entered keeps them.
        Assert.Equal("100.000", p.OnUI(Function()
                                           f.qtxtYear.Text = "26"
                                           RunningProgram.Raise(f.qtxtYear, "OnLostFocus", EventArgs.Empty)
                                           FillAccounts(f, {"01000011105800", "100.000"})
                                           RunningProgram.Raise(f.qtxtYear, "OnLostFocus", EventArgs.Empty)
                                           Return CStr(f.grdMain(2, 0).Value)
                                       End Function))
        ' Percents whose Double total is not exactly 100 are taken.
        Assert.StartsWith("Job Submission Successful", SubmitAndAnswer(p, Sub()
                                                                                f.tlStrpBttnClear.PerformClick()
                                                                                FillAccounts(f, {"01000011105800", "28.400"}, {"01000011105810", "35.800"}, {"01650011105800", "35.800"})
                                                                                f.tlStrpBttnSubmit.PerformClick()
                                                                            End Sub))
        p.OnUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub SCS500_SecurityGates_HideRefuseAndBlockSubmit()
        Dim p = RunningProgram.Instance()
        ' The Finally block restores the full security string and restarts the program, so that
        ' SCS500 is back in the tree for the other tests.
        Try
            ' "1": the screen does not open.
            p.SetUserSec("SCS500", "1" & SCS500_SEC.Substring(1))
            ' At level "1" the refusal comes as a message box while the screen is opening, so the
            ' open itself is run as the submit.
            Dim msg = SubmitAndAnswer(p, Sub() OpenTask(Of BRIVOZA.frmSCS500)(p, "SCS500"))
            Assert.Equal("You do not have access to Authorization Code Generation", msg)
            ' "2": the screen opens, submit is refused.
            p.SetUserSec("SCS500", "2" & SCS500_SEC.Substring(1))
            Dim f = OpenTask(Of BRIVOZA.frmSCS500)(p, "SCS500")
            Assert.Equal("You do not have access to launch this job.", p.OnUI(Function()
                                                                                  f.tlStrpBttnSubmit.PerformClick()
                                                                                  Dim s = Status(f)
                                                                                  f.Close()
                                                                                  Return s
                                                                              End Function))
            ' No maintenance, no additional entries, export immediately by default with the user's file.
            p.SetUserSec("SCS500", "3NNYY  3230MYCODES")
            f = OpenTask(Of BRIVOZA.frmSCS500)(p, "SCS500")
            p.OnUI(Sub()
                       Assert.False(f.tlStrpBttnSubmit.Enabled)
                       Assert.False(f.SubmitToolStripMenuItem.Enabled)
                       Assert.False(f.qtbCntrlPaySub1.TabPages(1).Enabled)
                       Assert.True(f.qchkExportImmediately.Checked)
                       Assert.Equal("MYCODES", f.qtxtFile.Text)
                       f.Close()
                   End Sub)
            ' "0": the task is left out of the tree at the next start.
            p.SetUserSec("SCS500", "0" & SCS500_SEC.Substring(1))
            Dim tasks = p.OnUI(Function()
                                   RunningProgram.Restart()
                                   ' Only the first word of each node's text is kept, because the
                                   ' tests compare task codes.
                                   Return RunningProgram.AllNodes(BRIVOZA.EntryPoint._mainForm.treeMain.Nodes).Select(Function(n) n.Text.Split(" "c)(0)).ToList
                               End Function)
            Assert.DoesNotContain("SCS500", tasks)
            Assert.Contains("SCS510", tasks)
        Finally
            p.SetUserSec("SCS500", SCS500_SEC)
            p.OnUI(Sub() RunningProgram.Restart())
        End Try
    End Sub

    <Fact>
    Public Sub SCS510_SubmitFromTree_SendsTheExportJob()
        Dim p = RunningProgram.Instance()
        Dim f = OpenTask(Of BRIVOZA.frmSCS510)(p, "SCS510")
        ' AUTHEXP is the screen's default file name before anything is typed.
        Assert.Equal("AUTHEXP", p.OnUI(Function() f.qtxtFile.Text))
        p.OnUI(Sub()
                   f.qtxtBxRpTitle.Text = "EXPORT"
                   f.qtxtBatchID.Text = "121"
               End Sub)
        Dim before = Jobs(p).Count
        Dim msg = SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick())
        Dim job = Jobs(p)(before)
        Assert.Equal("Job Submission Successful #J" & job(0), msg.TrimEnd)
        Assert.Equal("SCS510", job(1))
        Assert.Equal("0012026EXPORT", job(3).Substring(80, 13))
        ' The batch ID "121" is zero-padded to 6 digits and followed by the file name.
        Assert.Equal("000121AUTHEXP", job(3).Substring(137).TrimEnd)
        Assert.Equal("Last Job #J" & job(0), p.OnUI(Function() Status(f)).TrimEnd)
        ' Clear empties the file name: the server refuses the job and says why.
        p.OnUI(Sub() f.tlStrpBttnClear.PerformClick())
        Assert.Equal("FILE NAME IS REQUIRED", SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick()))
        ' The refused second submit adds no line, so the only new job is the first one.
        Assert.Equal(before + 1, Jobs(p).Count)
        p.OnUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub Report_EachTaskSubmitsItsJob_AndShowsTheJobScript()
        Dim p = RunningProgram.Instance()
        ' The expected job data from position 137 onward for each report task. Only SCS530's
        ' fields are changed below, giving batch 42 padded to "000042" followed by its check-box
        ' flags.
        Dim expected As New Dictionary(Of String, String) From {
            {"SCS300", "NNNNN"}, {"SCS310", "NNNNNXREFEXP"}, {"SCS400", ""}, {"SCS410", "EMPEXP"},
            {"SCS520", "EXPDEL"}, {"SCS530", "000042YN"}}
        For Each task In expected.Keys
            Dim f = OpenTask(Of BRIVOZA.frmReport)(p, task)
            Assert.EndsWith("( " & task & " )", p.OnUI(Function() f.Text))
            If task = "SCS530" Then
                p.OnUI(Sub()
                           f.SCS530.qtxtBatchID.Text = "42"
                           f.SCS530.qchkPrintAcct.Checked = True
                       End Sub)
            End If
            Dim before = Jobs(p).Count
            Dim msg = SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick())
            Dim job = Jobs(p)(before)
            Assert.Equal(task, job(1))
            Assert.Equal("Job Submission Successful #J" & job(0), msg.TrimEnd)
            ' Positions 2 to 8 and 80 to 86 hold the same district and year, "001" and "2026",
            ' each with its own prefix.
            Assert.Equal("0010026", job(3).Substring(2, 7))
            Assert.Equal(task.ToLower & "st.!pjsch.!pact", job(3).Substring(50, 30).Trim)
            Assert.Equal("0012026", job(3).Substring(80, 7))
            Assert.Equal(expected(task), job(3).Substring(137).TrimEnd)
            Dim script = p.OnUI(Function()
                                    f.ViewJobScriptToolStripMenuItem.PerformClick()
                                    Dim w = Application.OpenForms.OfType(Of BRIVOZA.frmJobScript).Single
                                    Dim s = w.RichTextBox1.Text
                                    w.Close()
                                    f.Close()
                                    Return s
                                End Function)
            Assert.Contains(" !JOB " & task & "ST,JDOE #J" & job(0), script)
            Assert.Contains(" !EOJ", script)
            ' The first and last positions of " !EOJ" are equal, so the script ends exactly once.
            Assert.Equal(script.IndexOf(" !EOJ"), script.LastIndexOf(" !EOJ"))
        Next
    End Sub

    <Fact>
    Public Sub Report_OnQDBIServers_AsksBeforeOverwritingAnExistingFile()
        Dim p = RunningProgram.Instance()
        Dim f = OpenTask(Of BRIVOZA.frmReport)(p, "SCS310")
        Dim before = Jobs(p).Count
        ' Signs in again with the QDBI data type so that the server's file check runs. The Finally
        ' block signs back in with SQL.
        SignInWithDataType(p, "QDBI")
        Try
            ' XREFEXP.001 is on the server: No keeps the job back, Yes sends it.
            Dim msg = SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick(), DialogResult.No)
            Assert.StartsWith("WARNING: This file already exists for district 01.", msg)
            Assert.Equal(before, Jobs(p).Count)
            ' This answers only the overwrite warning. The success box that follows is taken and
            ' answered separately.
            SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick(), DialogResult.Yes)
            Dim done = p.NextModal()
            Assert.StartsWith("Job Submission Successful", RunningProgram.MessageText(done))
            p.Answer(done)
            Assert.Equal(before + 1, Jobs(p).Count)
            ' A file the server does not hold is written without asking.
            p.OnUI(Sub() f.SCS310.qtxtFile.Text = "NEWXREF")
            ' NEWXREF is not on the server, so the first box is already the success message.
            Assert.StartsWith("Job Submission Successful", SubmitAndAnswer(p, Sub() f.tlStrpBttnSubmit.PerformClick()))
        Finally
            SignInWithDataType(p, "SQL")
        End Try
        p.OnUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub Presets_AreSavedAndRetrievedPerTask()
        Dim p = RunningProgram.Instance()
        Dim f = OpenTask(Of BRIVOZA.frmReport)(p, "SCS530")
        Dim values = p.OnUI(Function()
                                f.SCS530.qtxtBxRpTitle.Text = "REPRINT"
                                f.SCS530.qtxtBatchID.Text = "77"
                                f.SCS530.qchkPrintComments.Checked = True
                                f.SavePresetsToolStripMenuItem.PerformClick()
                                f.ClearScreenToolStripMenuItem.PerformClick()
                                ' Captured to show that Clear empties the batch ID before Retrieve
                                ' brings it back. The blank value is the empty first field of the
                                ' expected string.
                                Dim cleared = f.SCS530.qtxtBatchID.Text
                                f.RetrievePresetsToolStripMenuItem.PerformClick()
                                Dim back = cleared & "|" & f.SCS530.qtxtBxRpTitle.Text & "|" & f.SCS530.qtxtBatchID.Text & "|" & f.SCS530.qchkPrintComments.Checked
                                f.Close()
                                Return back
                            End Function)
        Assert.Equal("|REPRINT|77|True", values)
        Dim g = OpenTask(Of BRIVOZA.frmSCS510)(p, "SCS510")
        values = p.OnUI(Function()
                            g.qtxtBatchID.Text = "55"
                            g.tlStrpBttnSave.PerformClick()
                            g.tlStrpBttnClear.PerformClick()
                            g.tlStrpBttnRetrieve.PerformClick()
                            ' Clear also empties the file name, so AUTHEXP here is the retrieved
                            ' preset and not a leftover value.
                            Dim back = g.qtxtBatchID.Text & "|" & g.qtxtFile.Text
                            g.Close()
                            Return back
                        End Function)
        Assert.Equal("55|AUTHEXP", values)
    End Sub

End Class
