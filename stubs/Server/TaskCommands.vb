' Server stand-in: the HR server's task commands (task app/module, command/option), answered from the
' records in the data folder.
Public Class TaskCommands

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        ' HRE/HRSTT 10/01: the task tree, 160-character records in tasktree.txt.
        server.Handle("HRE/HRSTT 10/01", Function(r) Request.RecordSet(r, store.Lines("tasktree.txt").Select(Function(l) l.PadRight(160).Substring(0, 160))))
    End Sub

End Class
