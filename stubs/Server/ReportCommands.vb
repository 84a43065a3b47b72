' Server stand-in: the report requests (HRE/HRSTT 11/00) and payroll cycles (13/01).
Public Class ReportCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
    End Sub

End Class
