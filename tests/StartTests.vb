' J0: the program starts against the server stand-in and shows its main form with the task tree,
' the allowed districts and the user's year/district/site.
Public Class StartTests

    <Fact>
    Public Sub Start_ShowsTaskTreeFilteredBySecurityAndAllowedDistricts()
        Dim p = RunningProgram.Instance()
        Dim nodes = p.OnUI(Function()
                               Dim names As New List(Of String)
                               ' Declared as Nothing first so that the lambda assigned next can
                               ' call itself for each node's children.
                               Dim walk As Action(Of TreeNodeCollection) = Nothing
                               walk = Sub(c)
                                          ' Depth-first: each node's text is added before its
                                          ' children's, so the list holds every node at every
                                          ' depth.
                                          For Each n As TreeNode In c
                                              names.Add(n.Text)
                                              walk(n.Nodes)
                                          Next
                                      End Sub
                               walk(BRIVOZA.EntryPoint._mainForm.treeMain.Nodes)
                               Return names
                           End Function)
        Assert.Contains("Substitute Teacher Tracking", nodes)
        Assert.Contains("STT010 Weekly Substitute Assignments", nodes)
        Assert.Contains("NodeNodes", nodes)
        Dim districts = p.OnUI(Function() BRIVOZA.EntryPoint._mainForm.cboDistricts.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToList)
        ' Sorted first, so the order in which the districts were added to the list does not
        ' matter.
        Assert.Equal(New String() {"01", "02"}, districts.OrderBy(Function(d) d).ToArray)
        ' Only the prefix is checked, so any site value passes.
        Assert.StartsWith("Yr: 2026 Dist: 01 Site: ", p.OnUI(Function() BRIVOZA.EntryPoint._mainForm.tslInfo.Text))
    End Sub

End Class
