' Server stand-in: the substitute-teacher task commands (HRE/HRSTT 02-06, 10/02-03) and the finance pseudo codes (GLD).
Public Class SubstituteCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
    End Sub

End Class
