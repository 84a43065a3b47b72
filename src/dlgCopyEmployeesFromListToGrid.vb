''' <summary>
''' Lets the user pick employees from the recently viewed list and choose whether they are added to
''' the search results grid or replace its contents. Used through its default instance.
''' </summary>
Public Class dlgCopyEmployeesFromListToGrid

    Private _employees As Employee() = Nothing
    Private _selectedEmployees As Employee.EMP_DATA() = Nothing
    Private _selectedAddToGrid As Boolean = True

    ''' <summary>
    ''' The checked employees after OK, Nothing after Cancel.
    ''' </summary>
    Public ReadOnly Property SelectedEmployees() As Employee.EMP_DATA()
        Get
            Return _selectedEmployees
        End Get
    End Property

    ''' <summary>
    ''' True to add to the grid, False to replace the grid.
    ''' </summary>
    Public ReadOnly Property SelectedAddToGrid() As Boolean
        Get
            Return _selectedAddToGrid
        End Get
    End Property

    ''' <summary>
    ''' Lists emps (all checked) and waits for the user's choice.
    ''' </summary>
    Public Sub LaunchEmployeeSelector(ByVal sender As Object, ByVal e As EventArgs, ByVal emps() As Employee)
        _employees = emps
        _selectedEmployees = Nothing
        _selectedAddToGrid = True

        clbEmployees.Items.Clear()
        If emps IsNot Nothing Then
            For Each emp As Employee In emps
                clbEmployees.Items.Add(Employee.getDisplayedName(emp) & "  (District " & Trim(emp.District) & ")", True)
            Next
        End If
        rbAddToGrid.Checked = True

        Dim owner As IWin32Window = TryCast(sender, IWin32Window)
        If TypeOf sender Is Control Then owner = CType(sender, Control).FindForm()
        Dim result As DialogResult
        If owner IsNot Nothing Then
            result = Me.ShowDialog(owner)
        Else
            result = Me.ShowDialog()
        End If

        If result = DialogResult.OK Then
            _selectedAddToGrid = rbAddToGrid.Checked
            Dim picked As New List(Of Employee.EMP_DATA)
            For Each idx As Integer In clbEmployees.CheckedIndices
                picked.Add(Employee.ToStructure(_employees(idx)))
            Next
            If picked.Count > 0 Then _selectedEmployees = picked.ToArray
        End If
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To clbEmployees.Items.Count - 1
            clbEmployees.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectNone.Click
        For i As Integer = 0 To clbEmployees.Items.Count - 1
            clbEmployees.SetItemChecked(i, False)
        Next
    End Sub

End Class
