' Server stand-in: sign-in (the user record), user security strings, module/task security, the module
' servers, and the XDS service (settings per user/app/module/task, master files).
Public Class Services

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        ' users.txt: user|district|district name|year|site|server data type
        server.Handle("SESSION", Function(r)
                                     Dim u = store.Rows("users.txt").FirstOrDefault(Function(x) x(0).Equals(r.Field(1), StringComparison.OrdinalIgnoreCase))
                                     If u Is Nothing Then Return One("ERR", "01", "Unknown user " & r.Field(1))
                                     Return One("USER", u(0), u(1), u(2), u(3), u(4), u(5), r.Field(2))
                                 End Function)
        ' usersec.txt: user|key|value
        server.Handle("USERSEC", Function(r)
                                     Dim s = store.Rows("usersec.txt").FirstOrDefault(Function(x) x(0).Equals(r.Field(1), StringComparison.OrdinalIgnoreCase) AndAlso x(1) = r.Field(2))
                                     Return One("SEC", If(s Is Nothing, "", s(2)))
                                 End Function)
        ' security.txt: user|app|module|module or task name|enabled Y/N|access R/W
        server.Handle("SECURITY", Function(r)
                                      Return store.Rows("security.txt").Where(Function(x) x(0).Equals(r.Field(1), StringComparison.OrdinalIgnoreCase) AndAlso x(1) = r.Field(2) AndAlso x(2) = r.Field(3)) _
                                                  .Select(Function(x) New String() {"SEC", x(3), x(4), x(5)}).ToList
                                  End Function)
        ' Every module is served here: the answer is the address this server listens on, and the client keeps its port.
        server.Handle("MODULESERVER", Function(r) One("SRV", server.Address, ""))
        ' settings.txt: user|app|module|task|section|key|value|description
        server.Handle("XDSGET", Function(r)
                                    Return store.Rows("settings.txt").Where(Function(x) SameOwner(x, r)) _
                                                .Select(Function(x) New String() {"SET", x(4), x(5), x(6), x(7)}).ToList
                                End Function)
        server.Handle("XDSSET", Function(r)
                                    Dim rows = store.Rows("settings.txt")
                                    rows.RemoveAll(Function(x) SameOwner(x, r) AndAlso x(4) = r.Field(5) AndAlso x(5) = r.Field(6))
                                    rows.Add(New String() {r.Field(1), r.Field(2), r.Field(3), r.Field(4), r.Field(5), r.Field(6), r.Field(7).Replace("|", "/"), r.Field(8).Replace("|", "/")})
                                    store.SaveRows("settings.txt", rows)
                                    Return New List(Of String())
                                End Function)
        server.Handle("XDSCLEAR", Function(r)
                                      Dim rows = store.Rows("settings.txt")
                                      rows.RemoveAll(Function(x) SameOwner(x, r))
                                      store.SaveRows("settings.txt", rows)
                                      Return New List(Of String())
                                  End Function)
        ' mf/<name>.txt: one fixed-width record a line
        ' accounts.txt (finance): district|year|account (digits only)|title
        server.Handle("GLACCOUNTS", Function(r) store.Rows("accounts.txt").Where(Function(x) x(0) = r.Field(1) AndAlso x(1) = r.Field(2)) _
                                                     .Select(Function(x) New String() {"ACCT", x(2), x(3)}).ToList)
        server.Handle("GLVALIDATE", Function(r)
                                        Dim acct = r.Field(3).Replace("-", "").Replace(" ", "")
                                        Dim found = store.Rows("accounts.txt").Any(Function(x) x(0) = r.Field(1) AndAlso x(1) = r.Field(2) AndAlso x(2) = acct)
                                        Return One("VAL", If(found, "00", "01"), If(found, "VALID", "ACCOUNT NOT FOUND FOR DISTRICT " & r.Field(1) & " YEAR " & r.Field(2)))
                                    End Function)
        server.Handle("XDSMF", Function(r) store.Lines("mf/" & r.Field(1) & ".txt").Select(Function(l) New String() {"MF", l}).ToList)
    End Sub

    Private Shared Function SameOwner(ByVal x As String(), ByVal r As Request) As Boolean
        Return x(0).Equals(r.Field(1), StringComparison.OrdinalIgnoreCase) AndAlso x(1) = r.Field(2) AndAlso x(2) = r.Field(3) AndAlso x(3) = r.Field(4)
    End Function

    Public Shared Function One(ByVal ParamArray fields() As String) As List(Of String())
        Return New List(Of String()) From {fields}
    End Function

End Class
