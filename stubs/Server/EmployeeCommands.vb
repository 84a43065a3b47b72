' Server stand-in: the employee searches and lists (HRE/HRELSX) and the saved objects (QHRE/PROSET).
Public Class EmployeeCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
    End Sub

End Class
