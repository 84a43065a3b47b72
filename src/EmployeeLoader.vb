Imports FWDataForm = TELTANORSystem.TELTANORNetBase.IDataForm
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>
''' Keeps the employees found by the last search (EmployeePool, keyed by SSN). The employee data
''' forms sit on paths that only compile: no form of this program is a framework IDataForm, so
''' none is ever open, none has a colour, and the Window-menu actions on them have nothing to do.
''' </summary>
Friend NotInheritable Class EmployeeLoader

    Private Sub New()
        ' Shared members only
    End Sub

    Friend Shared Property EmployeePool As New Dictionary(Of String, Employee)

    Friend Shared Property EmpColorMode As ColorMode

    ''' <summary>
    ''' Adds employees not yet in the pool (by SSN).
    ''' </summary>
    Friend Shared Sub AddEmployeeArrayToPool(ByVal emps() As Employee)
        For Each emp As Employee In emps
            If Not EmployeePool.ContainsKey(emp.SSN) Then EmployeePool.Add(emp.SSN, emp)
        Next
    End Sub

    Friend Shared Function getColorCodeForemployee(ByVal emp As Employee) As Color
        Return Color.Empty
    End Function

    Friend Shared Function GetAllOpenDataForms() As FWDataForm()
        Return Nothing
    End Function

    Friend Shared Function GetDataFormForEmployee(ByVal emp As Employee, ByVal header As String) As FWDataForm
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the screen of the link node for the employee through MaintLauncher.
    ''' </summary>
    Friend Shared Sub LaunchEmployeeScreen(ByVal caller As Form, ByVal link As LinkNode, ByVal emp As Employee, ByVal header As String, ByVal mode As DATA_FORM_MODE)
        Dim req As New MaintRequest With {.Caller = caller, .ModID = Trim(link.MasterFileID), .MaintName = Trim(link.ModuleOrTaskName)}
        MaintLauncher.LaunchMaint(caller, link, req, Employee.ToStructure(emp))
    End Sub

    Friend Shared Sub ActivateDataForm(ByVal df As FWDataForm)
        CType(df, Form).Activate()
    End Sub

    Friend Shared Sub CloseAllDataFormsForEmployee(ByVal emp As Employee)
    End Sub

    Friend Shared Sub CloseAllDataFormsForOtherEmployees(ByVal emp As Employee)
    End Sub

    Friend Shared Sub CloseAllOpenDataForms()
    End Sub

    Friend Shared Sub MinimizeAllDataFormsForEmployee(ByVal emp As Employee)
    End Sub

    Friend Shared Sub MinimizeAllDataFormsForOtherEmployees(ByVal emp As Employee)
    End Sub

    Friend Shared Sub MinimizeAllOpenDataForms()
    End Sub

    Friend Shared Sub ShowAllDataFormsForEmployee(ByVal emp As Employee)
    End Sub

    Friend Shared Sub ShowAllDataFormsForOtherEmployees(ByVal emp As Employee)
    End Sub

    Friend Shared Sub ShowAllOpenDataForms()
    End Sub

    Friend Shared Sub RearrangeDataForms()
    End Sub

End Class
