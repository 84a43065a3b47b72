' Server stand-in: the request-routing node commands (05/01-05/07).
Public Class NodeCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
    End Sub

End Class
