' J0 exit: the main form's exit saves its size and place through XDS and the next start reads them back;
' File > Clear Settings on Exit clears them instead. The exit itself ends the process, so the test runs the
' form's own SaveSettings (what frmMain_FormClosing runs before End) and the start's ApplySettings after
' the settings are fetched again.
Imports System.Drawing
Imports System.Reflection

Public Class SettingsTests

    Private Shared Sub Run(ByVal name As String)
        GetType(BRIVOZA.frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(BRIVOZA.EntryPoint._mainForm, Nothing)
    End Sub

    Private Shared Sub NextStart()
        TELTANORSystem.TELTANORNetBase.TELTANORStartup.GetSettings("JDOE", "HRE", "HRSTT", "GENERAL", "", False, False)
        Run("ApplySettings")
    End Sub

    <Fact>
    Public Sub Exit_SavesWindowPlace_AndClearSettingsOnExitClearsIt()
        Dim p = RunningProgram.Instance()
        Dim f = BRIVOZA.EntryPoint._mainForm
        Dim shown = p.OnUI(Function()
                               f.Bounds = New Rectangle(40, 50, 900, 700)
                               Run("SaveSettings")
                               f.Bounds = New Rectangle(0, 0, 500, 400)
                               NextStart()
                               Return f.Bounds
                           End Function)
        Assert.Equal(New Rectangle(40, 50, 900, 700), shown)

        shown = p.OnUI(Function()
                           f.mnuClearSettings.PerformClick()
                           Run("SaveSettings")
                           f.mnuClearSettings.PerformClick()
                           NextStart()
                           Return f.Bounds
                       End Function)
        Assert.Equal(New Rectangle(0, 0, 1023, 768), shown)
    End Sub

End Class
