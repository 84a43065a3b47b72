Imports TELTANORSystem.TELTANORNetBase
Imports FWDataForm = TELTANORSystem.TELTANORNetBase.IDataForm
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>
''' Keeps the employees found by the last search (EmployeePool, keyed by SSN) and the employee
''' data forms opened from the main form. A data form belongs to the employee held in its
''' CurrentDataObject and is known by its Header, so one employee has at most one form per header.
''' Every change of the open forms rebuilds the main form's Window menu.
''' </summary>
Friend NotInheritable Class EmployeeLoader

    Private Shared _EmployeePool As New Dictionary(Of String, Employee)
    Private Shared _OpenDataForms As New List(Of FWDataForm)
    ''' <summary>
    ''' SSN to colour, so all forms and grid rows of one employee share a colour.
    ''' </summary>
    Private Shared _ColorDictionary As New Dictionary(Of String, Color)
    Private Shared _EmpColorMode As ColorMode = ColorMode.WindowsColors

    Private Shared ReadOnly _BasicColors() As Color = {
        Color.LightBlue, Color.LightGreen, Color.LightPink, Color.LightYellow,
        Color.LightSalmon, Color.LightCyan, Color.Lavender, Color.PaleGoldenrod,
        Color.LightSteelBlue, Color.PaleGreen, Color.MistyRose, Color.LightGray,
        Color.Thistle, Color.Wheat, Color.PowderBlue, Color.Honeydew}

    Private Shared ReadOnly _ThemeColors() As Color = {
        Color.FromArgb(221, 235, 247), Color.FromArgb(226, 239, 218), Color.FromArgb(252, 228, 214),
        Color.FromArgb(255, 242, 204), Color.FromArgb(237, 237, 237), Color.FromArgb(217, 225, 242),
        Color.FromArgb(248, 203, 173), Color.FromArgb(198, 224, 180)}

    Private Sub New()
        ' Shared members only
    End Sub

#Region "Employee pool"

    Friend Shared Property EmployeePool As Dictionary(Of String, Employee)
        Get
            Return _EmployeePool
        End Get
        Set(value As Dictionary(Of String, Employee))
            _EmployeePool = value
        End Set
    End Property

    ''' <summary>
    ''' Adds employees not yet in the pool (by SSN); Nothing entries are skipped.
    ''' </summary>
    Friend Shared Sub AddEmployeeArrayToPool(ByVal emps() As Employee)
        If emps Is Nothing Then Exit Sub
        If _EmployeePool Is Nothing Then _EmployeePool = New Dictionary(Of String, Employee)
        For Each emp As Employee In emps
            If emp Is Nothing OrElse emp.SSN Is Nothing Then Continue For
            If Not _EmployeePool.ContainsKey(emp.SSN) Then _EmployeePool.Add(emp.SSN, emp)
        Next
    End Sub

#End Region

#Region "Colours"

    Friend Shared Property EmpColorMode As ColorMode
        Get
            Return _EmpColorMode
        End Get
        Set(value As ColorMode)
            _EmpColorMode = value
        End Set
    End Property

    ''' <summary>
    ''' The colour of the employee's open forms. With WindowsColors, or for an employee with no
    ''' colour yet, Color.Empty (the grid's default colour).
    ''' </summary>
    Friend Shared Function getColorCodeForemployee(ByVal emp As Employee) As Color
        If emp Is Nothing OrElse emp.SSN Is Nothing Then Return Color.Empty
        If _EmpColorMode = ColorMode.WindowsColors Then Return Color.Empty
        If _ColorDictionary.ContainsKey(emp.SSN) Then Return _ColorDictionary(emp.SSN)
        Return Color.Empty
    End Function

    ''' <summary>
    ''' Gives the employee the first palette colour no other employee holds; when all are taken
    ''' the colours repeat.
    ''' </summary>
    Private Shared Sub AssignColor(ByVal emp As Employee)
        If emp Is Nothing OrElse emp.SSN Is Nothing Then Exit Sub
        If _ColorDictionary.ContainsKey(emp.SSN) Then Exit Sub
        Dim palette() As Color = IIf(_EmpColorMode = ColorMode.ThemeColors, _ThemeColors, _BasicColors)
        Dim chosen As Color = palette(_ColorDictionary.Count Mod palette.Length)
        For Each c As Color In palette
            If Not _ColorDictionary.ContainsValue(c) Then
                chosen = c
                Exit For
            End If
        Next
        _ColorDictionary.Add(emp.SSN, chosen)
    End Sub

#End Region

#Region "Open data forms"

    Private Shared Function EmployeeOf(ByVal df As FWDataForm) As Employee
        If df Is Nothing Then Return Nothing
        Return TryCast(df.CurrentDataObject, Employee)
    End Function

    ''' <summary>
    ''' Nothing when no data form is open.
    ''' </summary>
    Friend Shared Function GetAllOpenDataForms() As FWDataForm()
        If _OpenDataForms.Count = 0 Then Return Nothing
        Return _OpenDataForms.ToArray
    End Function

    ''' <summary>
    ''' The open form of the employee with the given header, or Nothing.
    ''' </summary>
    Friend Shared Function GetDataFormForEmployee(ByVal emp As Employee, ByVal header As String) As FWDataForm
        If emp Is Nothing Then Return Nothing
        For Each df As FWDataForm In _OpenDataForms
            If EmployeeOf(df) = emp AndAlso df.Header = header Then Return df
        Next
        Return Nothing
    End Function

    Private Shared Function GetDataFormsForEmployee(ByVal emp As Employee, ByVal others As Boolean) As FWDataForm()
        Dim result As New List(Of FWDataForm)
        For Each df As FWDataForm In _OpenDataForms
            If (EmployeeOf(df) = emp) <> others Then result.Add(df)
        Next
        Return result.ToArray
    End Function

    ''' <summary>
    ''' Opens the screen of the link node for the employee through MaintLauncher and keeps it when
    ''' it is a data form. The mode is the one the link's security flag gives.
    ''' </summary>
    Friend Shared Sub LaunchEmployeeScreen(ByVal caller As Form, ByVal link As LinkNode, ByVal emp As Employee, ByVal header As String, ByVal mode As DATA_FORM_MODE)
        If link Is Nothing OrElse emp Is Nothing Then Exit Sub

        Dim req As New MaintRequest()
        req.Caller = caller
        req.IsExternal = False
        req.InputFile = Nothing
        req.ModID = Trim(link.MasterFileID)
        req.MaintName = Trim(link.ModuleOrTaskName)
        req.Source = Nothing

        AssignColor(emp)
        Dim launched As Object = MaintLauncher.LaunchMaint(caller, link, req, Employee.ToStructure(emp))
        Dim df As FWDataForm = TryCast(launched, FWDataForm)
        If df Is Nothing Then Exit Sub
        If df.CurrentDataObject Is Nothing Then df.DisplayData(emp, mode)
        RegisterDataForm(df)
    End Sub

    Private Shared Sub RegisterDataForm(ByVal df As FWDataForm)
        If _OpenDataForms.Contains(df) Then Exit Sub
        _OpenDataForms.Add(df)
        AddHandler df.DataFormClosed, AddressOf DataFormClosedHandler
        RefreshMainFormMenus()
    End Sub

    Private Shared Sub DataFormClosedHandler(ByVal sender As FWDataForm, ByVal emp As Object, ByVal header As String)
        RemoveHandler sender.DataFormClosed, AddressOf DataFormClosedHandler
        _OpenDataForms.Remove(sender)
        Dim e As Employee = TryCast(emp, Employee)
        If e IsNot Nothing AndAlso e.SSN IsNot Nothing AndAlso GetDataFormsForEmployee(e, False).Length = 0 Then
            _ColorDictionary.Remove(e.SSN)
        End If
        RefreshMainFormMenus()
    End Sub

    ''' <summary>
    ''' Rebuilds the Window menu of the main form: one entry per employee with open forms, and a
    ''' "Switch to" entry per form.
    ''' </summary>
    Private Shared Sub RefreshMainFormMenus()
        If EntryPoint._mainForm Is Nothing Then Exit Sub
        Dim employees As New Dictionary(Of String, Employee)
        Dim forms As New Dictionary(Of String, FWDataForm)
        For Each df As FWDataForm In _OpenDataForms
            Dim emp As Employee = EmployeeOf(df)
            If emp Is Nothing OrElse emp.SSN Is Nothing Then Continue For
            If Not employees.ContainsKey(emp.SSN) Then employees.Add(emp.SSN, emp)
            Dim key As String = emp.SSN & "." & df.Header
            If Not forms.ContainsKey(key) Then forms.Add(key, df)
        Next
        EntryPoint._mainForm.RefreshWindowMenu(employees)
        EntryPoint._mainForm.RefreshSubMenus(forms)
    End Sub

    ''' <summary>
    ''' Brings the form to the front, restoring it when minimized.
    ''' </summary>
    Friend Shared Sub ActivateDataForm(ByVal df As FWDataForm)
        Dim f As Form = TryCast(df, Form)
        If f Is Nothing Then Exit Sub
        If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
        f.Show()
        f.Activate()
    End Sub

    Private Shared Sub CloseForms(ByVal dfs() As FWDataForm)
        If dfs Is Nothing Then Exit Sub
        For Each df As FWDataForm In dfs
            Try
                df.CloseForm()
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Shared Sub SetFormsState(ByVal dfs() As FWDataForm, ByVal state As FormWindowState)
        If dfs Is Nothing Then Exit Sub
        For Each df As FWDataForm In dfs
            Dim f As Form = TryCast(df, Form)
            If f Is Nothing Then Continue For
            f.WindowState = state
            If state <> FormWindowState.Minimized Then f.Activate()
        Next
    End Sub

    Friend Shared Sub CloseAllDataFormsForEmployee(ByVal emp As Employee)
        CloseForms(GetDataFormsForEmployee(emp, False))
    End Sub

    Friend Shared Sub CloseAllDataFormsForOtherEmployees(ByVal emp As Employee)
        CloseForms(GetDataFormsForEmployee(emp, True))
    End Sub

    Friend Shared Sub CloseAllOpenDataForms()
        CloseForms(GetAllOpenDataForms())
    End Sub

    Friend Shared Sub MinimizeAllDataFormsForEmployee(ByVal emp As Employee)
        SetFormsState(GetDataFormsForEmployee(emp, False), FormWindowState.Minimized)
    End Sub

    Friend Shared Sub MinimizeAllDataFormsForOtherEmployees(ByVal emp As Employee)
        SetFormsState(GetDataFormsForEmployee(emp, True), FormWindowState.Minimized)
    End Sub

    Friend Shared Sub MinimizeAllOpenDataForms()
        SetFormsState(GetAllOpenDataForms(), FormWindowState.Minimized)
    End Sub

    Friend Shared Sub ShowAllDataFormsForEmployee(ByVal emp As Employee)
        SetFormsState(GetDataFormsForEmployee(emp, False), FormWindowState.Normal)
    End Sub

    Friend Shared Sub ShowAllDataFormsForOtherEmployees(ByVal emp As Employee)
        SetFormsState(GetDataFormsForEmployee(emp, True), FormWindowState.Normal)
    End Sub

    Friend Shared Sub ShowAllOpenDataForms()
        SetFormsState(GetAllOpenDataForms(), FormWindowState.Normal)
    End Sub

    ''' <summary>
    ''' Cascades the open forms from the top left of the working area, each restored and shifted
    ''' by the caption height.
    ''' </summary>
    Friend Shared Sub RearrangeDataForms()
        Dim dfs() As FWDataForm = GetAllOpenDataForms()
        If dfs Is Nothing Then Exit Sub
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim offset As Integer = SystemInformation.CaptionHeight + SystemInformation.FrameBorderSize.Height
        Dim pos As New Point(area.Left, area.Top)
        For Each df As FWDataForm In dfs
            Dim f As Form = TryCast(df, Form)
            If f Is Nothing Then Continue For
            f.WindowState = FormWindowState.Normal
            f.Location = pos
            f.BringToFront()
            pos.Offset(offset, offset)
            If pos.X + f.Width > area.Right OrElse pos.Y + f.Height > area.Bottom Then pos = New Point(area.Left, area.Top)
        Next
    End Sub

#End Region

End Class
