' J0 exit: the main form's exit saves its size and place through XDS and the next start reads them back;
' File > Clear Settings on Exit clears them instead. The exit itself ends the process, so the test runs the
' form's own SaveSettings (what frmMain_FormClosing runs before End) and the start's ApplySettings after
' the settings are fetched again (RunningProgram.Restart).
Imports System.Drawing

Public Class SettingsTests

    <Fact>
    Public Sub Exit_SavesWindowPlace_AndClearSettingsOnExitClearsIt()
        Dim p = RunningProgram.Instance()
        Dim f = BRIVOZA.EntryPoint._mainForm
        Dim shown = p.OnUI(Function()
                               f.Bounds = New Rectangle(40, 50, 900, 700)
                               RunningProgram.Restart(Sub() f.Bounds = New Rectangle(0, 0, 500, 400))
                               Return f.Bounds
                           End Function)
        Assert.Equal(New Rectangle(40, 50, 900, 700), shown)

        shown = p.OnUI(Function()
                           f.mnuClearSettings.PerformClick()
                           RunningProgram.Restart(Sub() f.mnuClearSettings.PerformClick())
                           Return f.Bounds
                       End Function)
        Assert.Equal(New Rectangle(0, 0, 1023, 768), shown)
    End Sub

End Class
