' Server stand-in: the master-file maintenance commands (HRE/HRMFMNT, HRMFMN2 12/14, HRSTT 07-09).
Public Class MasterfileCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
    End Sub

End Class
