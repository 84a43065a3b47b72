' Server stand-in: the SCS batch jobs (HRE/HRXSUB 04/01, HRMFMN2 12/12 and 12/18).
Public Class BatchCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
    End Sub

End Class
