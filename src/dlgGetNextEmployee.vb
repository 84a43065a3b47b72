' Runs a modal lookup that finds one employee by ID or by name and hands the chosen Employee back
' through CurrEmployee, with a DialogResult of OK. PerformSearch checks the two text boxes and
' routes to GetEmployeeFromID or GetEmployeeFromName. Each of those builds an EMPLOYEE_SEARCH_SPEC
' from the main form's district and terminated-employee settings and calls Employee.Search. A
' single hit closes the dialog at once; several hits fill grdResults and expand the form so the
' user can pick one through tsmReturnSelected_Click. RenderEIDTable fills the ID-type combo from
' an EIDTable of EIDRow entries, filtered by district and by the typed ID's length, while
' IgnoreIDTypeSelection keeps the combo's change handler quiet during the rebuild.
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports System.ComponentModel


Public Class dlgGetNextEmployee


#Region "Member Variables"
    ''' <summary>
    ''' Backing field for CurrEmployee, the employee returned to the caller. It is set only when a
    ''' single search hit or a grid pick passes IsEmployeeSelectable, and ClearForm resets it to
    ''' Nothing.
    ''' </summary>
    Private _currEmployee As Employee
    Private _callerForm As Form
    ''' <summary>
    ''' True while RenderEIDTable rebuilds cmbIDType, so cmbIDType_SelectedIndexChanged ignores the
    ''' index changes caused by clearing and refilling the list.
    ''' </summary>
    Private _ignoreIDTypeSelection As Boolean

    ''' <summary>
    ''' The expanded height shows the results grid. The retracted height is 467 - 277 = 190 pixels,
    ''' which hides the grid. ClearForm retracts the form, Activated retracts it when the grid is
    ''' empty, and a search with several matches expands it.
    ''' </summary>
    Private EXPANDED_HEIGHT As Integer = 467
    Private RETRACTED_HEIGHT As Integer = EXPANDED_HEIGHT - 277

    ''' <summary>
    ''' Shared by every instance of the dialog. GetEmployeeFromID and GetEmployeeFromName wait on it
    ''' with DoEvents before they start, so only one server search runs at a time, even across
    ''' dialogs.
    ''' </summary>
    Private Shared _isSearching As Boolean
    '---------------------------------------------------------
    Private _currEIDTable As EIDTable
#End Region
#Region "Methods"

    ''' <summary>
    ''' Sets the icons, fills the ID-type combo and resets the form. Any exception during this setup
    ''' is swallowed, so the dialog can still be shown with whatever was set up before the failure.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Try

            ' Time to set up our menu icons

            SetUpMenuIcons()

            ' Runs before ClearForm. txtID is still empty here, so the length filter in
            ' RenderEIDTable removes no ID type.
            RenderEIDTable(Me, EventArgs.Empty)

            ' Make sure the form is cleared - setting everything up.
            ClearForm(Me, EventArgs.Empty)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each menu item and its toolbar button get the same icon, and each tooltip names the shortcut
    ''' key. A single Try covers all the icons, so one failed icon lookup skips every assignment
    ''' after it.
    ''' </summary>
    Private Sub SetUpMenuIcons()
        Try
            tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERPAYQUERY24").ToBitmap
            tsbSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERPAYQUERY24").ToBitmap
            tsbSearch.ToolTipText = "Search [F3]"

            tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            tsbClose.ToolTipText = "Close [F12]"


            tsmClearScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
            tsbClearScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
            tsbClearScreen.ToolTipText = "Clear search results - [Ctrl+F1]"

            tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
            tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
            tsbGridOutput.ToolTipText = "Grid Output - [Shift+F11]"

            tsmReturnSelected.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
            tsbReturnSelected.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
            tsbReturnSelected.ToolTipText = "Return Selected Employee - [Ctrl+R]"

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shared by Enter, the Search button and the Search menu item. A non-blank txtID selects an ID
    ''' search; otherwise the name is used. No match shows an error, exactly one match closes the
    ''' dialog with that employee, and several matches fill the grid.
    ''' </summary>
    Private Sub PerformSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Re-entry guard. A Static local in an instance method is kept per dialog instance. Every
        ' exit path has to clear it, which is why each Exit Sub below resets it first.
        Static isSearching As Boolean = False
        Dim id As String
        Dim employees() As Employee
        Try
            ' If this method is already running then simply exit
            If isSearching Then Exit Sub
            isSearching = True

            If Not ValidateData() Then
                isSearching = False
                Exit Sub
            End If

            id = Trim(txtID.Text)
            employees = Nothing
            If String.IsNullOrEmpty(id) Then
                Dim searchAllDistricts As Boolean
                id = Trim(txtName.Text)
                searchAllDistricts = False
                If Not String.IsNullOrEmpty(id) Then
                    ' A trailing "&" widens a name search to all districts. For example, "SMITH&"
                    ' becomes "SMITH#" through the Mid$ statement, which overwrites the last
                    ' character in place, and searchAllDistricts becomes True.
                    If Strings.Right(id, 1) = "&" Then
                        searchAllDistricts = True
                        Mid$(id, id.Length, 1) = "#"
                    End If
                End If
                ' Exceptions rethrown by the search function are caught below and shown in the
                ' status strip.
                employees = GetEmployeeFromName(id, searchAllDistricts)
                If employees Is Nothing OrElse employees.Length = 0 Then
                    ShowError(sender, e, "No employee with that name was found")
                    isSearching = False
                    Exit Sub
                Else
                    ClearError(sender, EventArgs.Empty)
                    grdResults.ClearGrid()
                    ' The list is non-empty here, so this branch means exactly one match. That
                    ' employee is returned at once if the user's district permissions allow it;
                    ' otherwise the reason is shown and the dialog stays open.
                    If employees.Length <= 1 Then
                        Dim errMsg As String = String.Empty
                        If Not Me.IsEmployeeSelectable(employees(0), errMsg) Then
                            ShowError(sender, e, errMsg)
                            isSearching = False
                            Exit Sub
                        End If
                        Me.CurrEmployee = employees(0)
                        isSearching = False
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    Else
                        ' Several matches. Each grid row shows the main form's display name for
                        ' the employee, and its Tag holds the Employee object that
                        ' tsmReturnSelected_Click returns. rowCount doubles as the row index,
                        ' which holds because the grid was cleared just above.
                        With grdResults
                            .ClearGrid()
                            Dim rowCount As Integer
                            rowCount = 0
                            For Each emp As Employee In employees
                                .AddRow(EntryPoint._mainForm.getDisplayNameForGrid(BRIVOZA.Employee.ToStructure(emp)))
                                .Rows(rowCount).Tag = emp
                                rowCount += 1
                            Next
                            If .Rows.Count > 0 Then
                                .GoToRow(0)
                                .Focus()
                            End If
                            DisplayStatus(rowCount.ToString & " employee(s) found.")
                        End With
                        ' Expands the dialog so the filled grid becomes visible.
                        Me.Height = EXPANDED_HEIGHT

                        isSearching = False
                    End If
                End If
            Else
                ' The ID path follows the same steps as the name path: error on no match,
                ' auto-return on one match, grid on several.
                employees = GetEmployeeFromID(id)
                If employees Is Nothing OrElse employees.Length = 0 Then
                    ShowError(sender, e, "No employee with that ID was found")
                    isSearching = False
                    Exit Sub
                Else
                    ClearError(sender, EventArgs.Empty)
                    grdResults.ClearGrid()
                    If employees.Length <= 1 Then
                        Dim errMsg As String = String.Empty
                        If Not Me.IsEmployeeSelectable(employees(0), errMsg) Then
                            ShowError(sender, e, errMsg)
                            isSearching = False
                            Exit Sub
                        End If
                        Me.CurrEmployee = employees(0)
                        isSearching = False
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    Else
                        With grdResults
                            .ClearGrid()
                            Dim rowCount As Integer
                            rowCount = 0
                            For Each emp As Employee In employees
                                .AddRow(EntryPoint._mainForm.getDisplayNameForGrid(BRIVOZA.Employee.ToStructure(emp)))
                                .Rows(rowCount).Tag = emp
                                rowCount += 1
                            Next
                            If .Rows.Count > 0 Then
                                .GoToRow(0)
                                .Focus()
                            End If
                            DisplayStatus(rowCount.ToString & " employee(s) found.")
                        End With
                        Me.Height = EXPANDED_HEIGHT
                        isSearching = False
                    End If
                End If
            End If

        Catch ex As Exception
            ' Clearing the guard here lets the next search run after a failed server call. The
            ' exception message goes to the status strip.
            isSearching = False
            ShowError(sender, e, ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Cancel tells the caller that no employee was chosen. CurrEmployee is left as it is.
    ''' </summary>
    Private Sub CloseMe()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores the initial state: caption and labels, no selected employee, empty boxes and grid,
    ''' and the retracted height. Clearing txtID raises TextChanged, which also clears txtName
    ''' through txtID_TextChanged.
    ''' </summary>
    Private Sub ClearForm(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ClearError(sender, e)
            Me.cmbIDType.Visible = True
            Me.Text = "Get Employee by Name/ID"
            lblMsg.Text = "Please enter Employee ID :"
            lblName.Text = "Please enter Employee Name :"
            tsmReturnSelected.Text = "Return Selected Employee"
            tsbReturnSelected.ToolTipText = "Return Selected Employee - [Ctrl+R]"
            Me.CurrEmployee = Nothing
            Me.Height = RETRACTED_HEIGHT
            Me.txtID.Clear()
            Me.txtName.Clear()
            grdResults.ClearGrid()

            ' Display initial status of the screen
            DisplayStatus(String.Empty)

            ' Make sure the control has focus
            Me.txtID.Focus()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The only rule is that at least one of ID or Name is non-blank after trimming. For example,
    ''' an ID of "   " with an empty name fails. On failure the error icon is set on txtID and its
    ''' text is selected for retyping.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            Dim errMsg As String = Nothing
            Dim dataIsValid As Boolean = False
            Dim id As String = Trim(txtID.Text)
            Dim empName As String = Trim(txtName.Text)

            ClearError(Me, EventArgs.Empty)

            If String.IsNullOrEmpty(id) AndAlso String.IsNullOrEmpty(empName) Then
                errMsg = "Please type an ID or Name to search"
            Else
                dataIsValid = True
            End If

            ' Display the error message if necessary
            If Not dataIsValid Then
                ErrorProvider1.SetError(Me.txtID, errMsg)
                With Me.txtID
                    .Focus()
                    .SelectAll()
                End With
            End If

            Return dataIsValid

        Catch ex As Exception
            ' An unexpected error occurred
            Return False
        End Try
    End Function

    Private Function ValidateIDType(ByVal idType As String) As Boolean
    End Function

    ''' <summary>
    ''' Builds the search spec from the typed ID and the selected ID type. It first waits, pumping
    ''' messages, while another search holds the shared IsSearching flag, then takes the flag;
    ''' Finally releases it. Each EMP_DATA returned is converted to an Employee. The result is
    ''' Nothing when the server returns Nothing.
    ''' </summary>
    Private Function GetEmployeeFromID(ByVal id As String) As Employee()
        Dim searchSpec As Employee.EMPLOYEE_SEARCH_SPEC
        Dim searchData() As Employee.EMP_DATA
        Dim resultArray() As Employee
        Dim sel As dlgGetNextEmployee.EIDRow
        Dim searchError As Exception = Nothing

        Do While IsSearching
            Application.DoEvents()
        Loop
        IsSearching = True

        ' Nothing is the return value for the early exit below.
        GetEmployeeFromID = Nothing
        Try
            searchSpec = Nothing
            resultArray = Nothing

            ' Index 0 is the blank entry added by RenderEIDTable. With that entry selected, an ID
            ' of 1 to 6 characters is searched as an external reference. A longer ID goes to an
            ' alternate-ID search with EmpID set to four spaces. For example, an 8-character ID
            ' goes to the alternate-ID search.
            If cmbIDType.SelectedIndex <= 0 Then
                searchSpec.District = EntryPoint._mainForm.cboDistricts.SelectedItem.ToString
                searchSpec.Gender = TELTANOREnumerations.GENDERINFO.gAll
                searchSpec.FiscalYear = TELTANORClass.UserYear
                searchSpec.Value = id
                If Not String.IsNullOrEmpty(Trim(searchSpec.Value)) AndAlso searchSpec.Value.Length <= 6 Then
                    searchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
                    searchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
                    searchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
                    searchSpec.TermFlag = CType(IIf(EntryPoint._mainForm.chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
                    modGlobal.AddStringToCustomSourceDicForTextBoxes(txtID, id)
                    ' For example, "123" is padded on the left to "   123" before the main form's
                    ' padExtRef is applied. The result is written back to txtID, so the box shows
                    ' the value actually searched.
                    searchSpec.Value = EntryPoint._mainForm.padExtRef(searchSpec.Value.PadLeft(6))
                    txtID.Text = searchSpec.Value
                    System.Windows.Forms.Application.DoEvents()
                    DisplayStatus("Invoking search by External Reference Number")
                    TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by External Reference #", 26, True, False, 0)
                Else
                    searchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByAlternateID
                    searchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
                    searchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Advanced
                    searchSpec.TermFlag = CType(IIf(EntryPoint._mainForm.chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
                    searchSpec.EmpID = Space(4)
                    System.Windows.Forms.Application.DoEvents()
                    DisplayStatus("Invoking search by ID")
                    TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by ID #", 26, True, False, 0)
                End If
            Else
                ' A specific ID type was chosen, so the selected item's tag is expected to be an
                ' EIDRow, and its ID becomes EmpID. If the tag is not an EIDRow, the function
                ' exits before ShowProgress is called; Finally still releases IsSearching.
                sel = TryCast(GetSelectedListItemTag(cmbIDType), dlgGetNextEmployee.EIDRow)
                If sel Is Nothing Then
                    DisplayStatus("The specified ID type is not properly set up. Please contact your TELTANOR personnel")
                    Exit Function
                End If
                searchSpec.District = EntryPoint._mainForm.cboDistricts.SelectedItem.ToString
                searchSpec.Gender = TELTANOREnumerations.GENDERINFO.gAll
                searchSpec.FiscalYear = TELTANORClass.UserYear
                searchSpec.Value = id
                AddStringToCustomSourceDicForTextBoxes(txtID, id)

                searchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByAlternateID
                searchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
                searchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Advanced
                searchSpec.TermFlag = CType(IIf(EntryPoint._mainForm.chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
                searchSpec.EmpID = sel.ID
                System.Windows.Forms.Application.DoEvents()
                DisplayStatus("Invoking search by ID")
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by ID #", 26, True, False, 0)
            End If
            ' The remote search goes through the main entry point's socket proxy with the spec
            ' built above.
            searchData = Employee.Search(EntryPoint._MySocketProxy, searchSpec)
            If Not searchData Is Nothing Then
                ReDim resultArray(searchData.Length - 1)
                Dim cntr As Integer = 0
                For Each emp As Employee.EMP_DATA In searchData
                    resultArray(cntr) = Employee.FromStructure(emp)
                    cntr += 1
                Next
            End If
        Catch ex As Exception
            ' The exception is held rather than thrown so the progress window is closed first. It
            ' is rethrown afterwards and reaches PerformSearch's handler.
            searchError = ex
        Finally

            IsSearching = False
        End Try
        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try
        If searchError IsNot Nothing Then Throw searchError
        Return resultArray
    End Function
    ''' <summary>
    ''' Last-name search with the same waiting and flag handling as GetEmployeeFromID. The district
    ''' is the literal " A" when searchAllDistricts is set, and otherwise the main form's selected
    ''' district.
    ''' </summary>
    Private Function GetEmployeeFromName(ByVal empName As String, ByVal searchAllDistricts As Boolean) As Employee()
        Dim searchSpec As Employee.EMPLOYEE_SEARCH_SPEC
        Dim searchData() As Employee.EMP_DATA
        Dim resultArray() As Employee
        Dim searchError As Exception = Nothing
        Do While IsSearching
            Application.DoEvents()
        Loop
        IsSearching = True

        GetEmployeeFromName = Nothing
        Try
            searchSpec = Nothing
            resultArray = Nothing
            If searchAllDistricts Then
                searchSpec.District = " A"
            Else
                searchSpec.District = EntryPoint._mainForm.cboDistricts.SelectedItem.ToString
            End If
            searchSpec.Gender = TELTANOREnumerations.GENDERINFO.gAll
            searchSpec.FiscalYear = TELTANORClass.UserYear
            searchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            searchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            searchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            searchSpec.TermFlag = CType(IIf(EntryPoint._mainForm.chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
            searchSpec.Value = empName.PadRight(40)
            modGlobal.AddStringToCustomSourceDicForTextBoxes(txtName, empName)
            ' This later assignment is the value Employee.Search receives: the name exactly as
            ' passed in by PerformSearch, already trimmed there.
            searchSpec.Value = empName
            System.Windows.Forms.Application.DoEvents()
            DisplayStatus("Invoking search by Name")
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by Name #", 26, True, False, 0)
            searchData = Employee.Search(EntryPoint._MySocketProxy, searchSpec)
            If Not searchData Is Nothing Then
                ReDim resultArray(searchData.Length - 1)
                Dim cntr As Integer = 0
                For Each emp As Employee.EMP_DATA In searchData
                    resultArray(cntr) = Employee.FromStructure(emp)
                    cntr += 1
                Next
            End If
        Catch ex As Exception
            searchError = ex
        Finally

            IsSearching = False
        End Try
        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception

        End Try
        If searchError IsNot Nothing Then Throw searchError
        Return resultArray
    End Function

    Private Function SaveData(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
    End Function

    ''' <summary>
    ''' Shows the message in the status strip only, not through ErrorProvider, then returns focus to
    ''' txtID. The text is selected so the user can retype over it.
    ''' </summary>
    Private Sub ShowError(ByVal sender As Object, ByVal e As System.EventArgs, ByVal errStr As String)
        Try

            DisplayStatus(errStr)
            Me.txtID.Focus()

            If Not String.IsNullOrEmpty(Me.txtID.Text) Then Me.txtID.SelectAll()

        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Clears both error channels: the ErrorProvider icon set by ValidateData and the status-strip
    ''' message.
    ''' </summary>
    Private Sub ClearError(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ErrorProvider1.Clear()
            DisplayStatus(String.Empty)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DisplayStatus(ByVal msg As String)
        Try
            tslStatus.Text = msg
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds cmbIDType. It first adds a blank entry tagged with four spaces, which is the
    ''' index-0 choice that PerformSearch treats as the default ID search. It then adds one entry
    ''' per EIDRow that is valid for the main form's district and whose MaxLength is at least the
    ''' typed ID's length. On Error Resume Next skips a failing step and continues with the next
    ''' one.
    ''' </summary>
    Private Sub RenderEIDTable(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim distName As String
        Dim idSel As EIDRow
        Dim sb As New System.Text.StringBuilder

        ' Make sure the no action is taken as the ID gets populated
        IgnoreIDTypeSelection = True

        ' Make sure EIDTable Is created
        If CurrEIDTable Is Nothing Then CurrEIDTable = New EIDTable

        ' Make sure the current district is set to the proper value
        distName = String.Empty
        ' With no district selected, distName stays empty and is passed as is to each row's
        ' IsValidForDistrict.
        If EntryPoint._mainForm.cboDistricts.SelectedIndex >= 0 Then distName = EntryPoint._mainForm.cboDistricts.Text

        ' Make sure the combo box iS properly set up. IE: It only shows those EIDEF records
        ' that the user can change and that are allowed for the current district.
        ' Let's get the ID values and associate them with the combo Box.
        ' Clear the box
        With cmbIDType
            .Items.Clear()
            .AddItem(Space(4), Space(4))

        End With

        ' Now let's abort if there are no EIDDefs availables for this user
        If CurrEIDTable.RowCount <= 0 Then Exit Sub

        ' We need to get the current ID string length in case we aren't searching by 
        ' AUTOID
        Dim idLen As Integer = 0
        ' The typed ID's length filters the ID types. For example, a 7-character ID leaves out
        ' types whose MaxLength is 6. If the table has no rows, the method has already returned
        ' with only the blank entry and IgnoreIDTypeSelection still True.
        Dim id As String = Trim(txtID.Text)
        If Not String.IsNullOrEmpty(id) Then
            idLen = id.Length
        End If

        For Each eidItem As EIDRow In CurrEIDTable.Rows
            ' If the current Row is not valid for the current ditsrict then we skip it
            If Not eidItem.IsValidForDistrict(distName) Then Continue For
            ' If the current row is valid but the id being sought is longer than the allowed
            ' id for the employee id type then we skip it too.
            If idLen > eidItem.MaxLength Then Continue For

            ' If we get here then we are in good shape
            With cmbIDType
                ' The entry shows the trimmed description, and its tag is the EIDRow itself, which
                ' GetSelectedListItemTag reads back later.
                .AddItem(Trim(eidItem.Desc), eidItem)
            End With

        Next

        ' We have completed setting up the combo Box so we can now enable processing
        ' the box changes
        IgnoreIDTypeSelection = False
        ' set the combo Box position to the 1st item
        cmbIDType.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Shows the dialog modally. When sender is a Form, it becomes the owner and is kept in
    ''' CallerForm. After the call, the caller checks DialogResult and reads CurrEmployee when it is
    ''' OK.
    ''' </summary>
    Public Sub DisplayDialog(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.CallerForm = TryCast(sender, Form)

            If Not Me.CallerForm Is Nothing Then
                ShowDialog(CallerForm)
            Else
                ShowDialog()
            End If


        Catch ex As Exception

        End Try
    End Sub
    Public Property CallerForm As Form
        Get
            Return _callerForm
        End Get
        Set(value As Form)
            _callerForm = value
        End Set
    End Property

    Public Property CurrEIDTable As EIDTable
        Get
            Return _currEIDTable
        End Get
        Set(value As EIDTable)
            _currEIDTable = value
        End Set
    End Property
    Public Property CurrEmployee As Employee
        Get
            Return _currEmployee
        End Get
        Set(value As Employee)
            _currEmployee = value
        End Set
    End Property
    Public Property IgnoreIDTypeSelection As Boolean
        Get
            Return _ignoreIDTypeSelection
        End Get
        Set(value As Boolean)
            _ignoreIDTypeSelection = value
        End Set
    End Property
    ''' <summary>
    ''' Anyone can read it, but the private setter means only this class's search functions change
    ''' it.
    ''' </summary>
    Public Shared Property IsSearching As Boolean
        Get
            Return dlgGetNextEmployee._isSearching
        End Get
        Private Set(value As Boolean)
            dlgGetNextEmployee._isSearching = value
        End Set
    End Property


#End Region

#Region "Subclasses"
    ''' <summary>
    ''' One employee ID type. It pairs the type's definition record with the user's access record
    ''' and a current code value, and works out what the UI may show for the type and what the user
    ''' may do with it.
    ''' </summary>
    Public Class EIDRow
        Implements ICloneable

        ' Class level variables
        Private _EIDDef As UserSecurityManager.USERSEC_EIDEF_REC
        Private _EIDCTLAccess As UserSecurityManager.USERSEC_EIDACCESS_SPEC
        Private _currEIDCodeValue As GlobalServerCalls.EIDCodeValue
        ''' <summary>
        ''' ActionString indexes this array: 0 is "N/A", 1 "Unavailable", 2 "Assign", 3 "Change".
        ''' </summary>
        Private Shared ReadOnly ActionStrings() As String = {"N/A", "Unavailable", "Assign", "Change"}

        ' Constructors
        Private Sub New()
            ' prevents its use
        End Sub
        ''' <summary>
        ''' ID reads from EIDDef, so EIDDef has to be assigned before the code value is created with
        ''' this type's ID.
        ''' </summary>
        Friend Sub New(ByVal eidDefRec As UserSecurityManager.USERSEC_EIDEF_REC, ByVal eidCTLAccessRec As UserSecurityManager.USERSEC_EIDACCESS_SPEC)
            EIDDef = eidDefRec
            EIDCTLAccess = eidCTLAccessRec
            CurrEIDCodeValue = New GlobalServerCalls.EIDCodeValue(ID, Nothing)
        End Sub
        ' Properties
        Public Property CurrEIDCodeValue As GlobalServerCalls.EIDCodeValue
            Get
                Return _currEIDCodeValue
            End Get
            Set(value As GlobalServerCalls.EIDCodeValue)
                _currEIDCodeValue = value
            End Set
        End Property
        ''' <summary>
        ''' Returns Nothing when there is no code value and "N/A" when no value is assigned.
        ''' Otherwise it returns "AuditID-AuditDate-AuditTime" with the AuditID trimmed. If building
        ''' that string throws, the result stays "Unavailable".
        ''' </summary>
        Public ReadOnly Property AuditInfoString As String
            Get
                If CurrEIDCodeValue Is Nothing Then Return Nothing

                If Not IsValueAssigned() Then Return "N/A"

                ' At this point we know that a value is assigned
                Dim result As String = "Unavailable"
                Try
                    Dim sb As System.Text.StringBuilder
                    sb = New System.Text.StringBuilder
                    sb.Append(Trim(CurrEIDCodeValue.AuditID))
                    sb.Append("-")
                    sb.Append(CurrEIDCodeValue.AuditDate)
                    sb.Append("-")
                    sb.Append(CurrEIDCodeValue.AuditTime)
                    result = sb.ToString
                Catch ex As Exception

                End Try

                Return result
            End Get
        End Property
        Friend Property EIDCTLAccess As UserSecurityManager.USERSEC_EIDACCESS_SPEC
            Get
                Return _EIDCTLAccess
            End Get
            Set(value As UserSecurityManager.USERSEC_EIDACCESS_SPEC)
                _EIDCTLAccess = value
            End Set
        End Property
        Friend Property EIDDef As UserSecurityManager.USERSEC_EIDEF_REC
            Get
                Return _EIDDef
            End Get
            Private Set(value As UserSecurityManager.USERSEC_EIDEF_REC)
                _EIDDef = value
            End Set
        End Property
        Public ReadOnly Property ID As String
            Get
                If EIDDef Is Nothing Then Return Nothing

                Return EIDDef.ID
            End Get
        End Property
        ''' <summary>
        ''' Returns 0 when there is no definition. RenderEIDTable therefore lists such a row only
        ''' while txtID is empty, and selecting it limits txtID to length 0.
        ''' </summary>
        Public ReadOnly Property MaxLength As Integer
            Get
                If EIDDef Is Nothing Then Return 0

                Return EIDDef.MaxIDLen
            End Get

        End Property

        Public ReadOnly Property OwningDist As String
            Get
                If EIDDef Is Nothing Then Return Nothing

                Return EIDDef.OwningDistrict
            End Get
        End Property
        Public ReadOnly Property Desc As String
            Get
                If EIDDef Is Nothing Then Return Nothing

                Return EIDDef.Desc
            End Get
        End Property

        Public ReadOnly Property Editable As Boolean
            Get
                ' Nothing converted to Boolean is False, so a row without a definition counts as
                ' not editable and ActionString gives "N/A".
                If EIDDef Is Nothing Then Return Nothing

                Return EIDDef.Editable
            End Get
        End Property
        ''' <summary>
        ''' Default property, so a row can be queried as row(dist). It is False when there is no
        ''' definition.
        ''' </summary>
        Default Public ReadOnly Property IsValidForDistrict(ByVal dist As String) As Boolean
            Get
                If EIDDef Is Nothing Then Return Nothing

                Return EIDDef.IsValidForDistrict(dist)
            End Get
        End Property
        Friend ReadOnly Property Access As UserSecurityManager.EIDAccess
            Get
                ' A missing access record is treated as NoView. DisplayVal then masks the value,
                ' and ActionString falls through to "Unavailable" for an editable row.
                If EIDCTLAccess Is Nothing Then Return UserSecurityManager.EIDAccess.NoView
                Return EIDCTLAccess.Access
            End Get
        End Property

        ''' <summary>
        ''' "N/A" when no value is assigned. When the user may not view the value, it is masked with
        ''' "*" across its full length. Otherwise the raw code is returned.
        ''' </summary>
        Public ReadOnly Property DisplayVal As String
            Get
                Dim result As String = CurrEIDCodeValue.EIDCode
                If Not IsValueAssigned() Then
                    result = "N/A"
                Else
                    ' If the user doesn't have permission to view the value then
                    ' mask it
                    If Access = UserSecurityManager.EIDAccess.NoView Then
                        result = GetMaskedExpression(result, "*", result.Length, True)
                    End If
                End If
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Worked cases. Editable, assigned, with ChangeOnly access gives 3, "Change". Editable,
        ''' unassigned, with AssignOnly gives 2, "Assign". Editable, assigned, with AssignOnly gives
        ''' 1, "Unavailable".
        ''' </summary>
        Public ReadOnly Property ActionString As String
            Get
                Dim EditStrIndx As Integer = 0
                If Not Editable Then
                    EditStrIndx = 0
                ElseIf IsValueAssigned() Then
                    ' IF the value is assigned and if the use has change or
                    ' assign & change permission, then display change
                    If Access = UserSecurityManager.EIDAccess.ChangeOnly OrElse
                       Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                        EditStrIndx = 3
                    Else
                        EditStrIndx = 1
                    End If
                Else
                    If Access = UserSecurityManager.EIDAccess.AssignOnly OrElse
                       Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                        EditStrIndx = 2
                    Else
                        EditStrIndx = 1
                    End If
                End If
                Return ActionStrings(EditStrIndx)
            End Get
        End Property
        ''' <summary>
        ''' Makes the same decision as ActionString but maps it to form modes: "Change" becomes
        ''' EDIT_MODE, "Assign" becomes ADD_MODE, and everything else is NOT_APPLICABLE. The two
        ''' properties must change together when the permission rules change.
        ''' </summary>
        Public ReadOnly Property EditMode As TELTANOREnumerations.DATA_FORM_MODE
            Get


                Dim result As TELTANOREnumerations.DATA_FORM_MODE
                If Not Editable Then
                    result = DATA_FORM_MODE.NOT_APPLICABLE
                ElseIf IsValueAssigned() Then
                    ' IF the value is assigned and if the use has change or
                    ' assign & change permission, then display change
                    If Access = UserSecurityManager.EIDAccess.ChangeOnly OrElse
                       Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                        result = DATA_FORM_MODE.EDIT_MODE
                    Else
                        result = DATA_FORM_MODE.NOT_APPLICABLE
                    End If
                Else
                    If Access = UserSecurityManager.EIDAccess.AssignOnly OrElse
                       Access = UserSecurityManager.EIDAccess.AssignAndChange Then
                        result = DATA_FORM_MODE.ADD_MODE
                    Else
                        result = DATA_FORM_MODE.NOT_APPLICABLE
                    End If
                End If
                Return result
            End Get
        End Property
        ''' <summary>
        ''' A value counts as assigned only when the code is non-blank after trimming and parses as
        ''' a number above zero. "00042" parses to 42 and is assigned; "0" and "ABC" are not, since
        ''' a failed parse leaves tmp at 0.
        ''' </summary>
        Public Function IsValueAssigned() As Boolean
            If String.IsNullOrEmpty(Trim(CurrEIDCodeValue.EIDCode)) Then Return False
            Dim tmp As Double = 0
            Double.TryParse(CurrEIDCodeValue.EIDCode, tmp)
            Return tmp > 0
        End Function
        ' Methods
        Public Overrides Function ToString() As String
            ' Joins the owning district and the ID with a dot.
            Return Me.OwningDist & "." & Me.ID

        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            ' The new row shares the same definition and access records. Its code value is a
            ' clone, so changing the copy's code leaves the original row's code value alone.
            Dim result As EIDRow = New EIDRow(Me.EIDDef, Me.EIDCTLAccess)
            result.CurrEIDCodeValue = CType(Me.CurrEIDCodeValue.Clone, GlobalServerCalls.EIDCodeValue)
            Clone = result
        End Function

    End Class
    ''' <summary>
    ''' Holds one EIDRow per ID definition known to the security manager. An optional value table
    ''' supplies the code values pushed into those rows.
    ''' </summary>
    Public Class EIDTable
        Implements ICloneable

        ' Class level variables
        Private _valueTable As GlobalServerCalls.EIDCodeValueTable
        Private _rows() As EIDRow


        ' Constructor
        Public Sub New()
            Try
                ' With no definitions, Rows stays Nothing and RowCount reports 0.
                If UserSecurityManager.USERSEC_EIDEFXX.Count <= 0 Then Exit Sub

                ' Fill the EIDDef table
                Dim eidDefRec As UserSecurityManager.USERSEC_EIDEF_REC = Nothing
                Dim eidCTLRec As UserSecurityManager.USERSEC_EIDACCESS_SPEC = Nothing
                Dim cntr As Integer = 0
                ' Each definition is paired with the access record stored under its ID, and the
                ' array grows by one slot per row through ReDim Preserve. An exception ends the
                ' loop and keeps the rows built so far.
                For Each eidDefRec In UserSecurityManager.USERSEC_EIDEFXX.ItemsArray
                    eidCTLRec = UserSecurityManager.USERSEC_EIDCTL(eidDefRec.ID)
                    Dim tmp As New EIDRow(eidDefRec, eidCTLRec)
                    ReDim Preserve Me.Rows(cntr)
                    Me.Rows(cntr) = tmp
                    cntr += 1
                Next
            Catch ex As Exception
                ' do nothing
            End Try

        End Sub

        ' Properties
        Public Property Rows As EIDRow()
            Get
                Return _rows
            End Get
            Set(value As EIDRow())
                _rows = value
            End Set
        End Property
        Public ReadOnly Property RowCount As Integer
            Get
                If Rows Is Nothing Then Return 0

                Return Rows.Length
            End Get
        End Property
        Public Property ValueTable As GlobalServerCalls.EIDCodeValueTable
            Get
                Return _valueTable
            End Get
            Set(value As GlobalServerCalls.EIDCodeValueTable)
                _valueTable = value
                ' Setting the table immediately refreshes every row's code value from it.
                UpdateEIDCodeValues()
            End Set
        End Property

        ' Methods


        Public Sub ClearEIDCodeValues()
            ' Errors are skipped. The loop stops at the first row whose code value is Nothing, so
            ' rows after it keep their codes.
            On Error Resume Next
            If RowCount <= 0 Then Exit Sub

            For Each eidItem As EIDRow In Rows
                If eidItem.CurrEIDCodeValue Is Nothing Then Exit Sub
                eidItem.CurrEIDCodeValue.EIDCode = Nothing
            Next
        End Sub
        Private Sub UpdateEIDCodeValues()
            ' Clearing first ensures that rows whose ID the new table does not recognise end up
            ' with no code, instead of keeping a value from an earlier table.
            ClearEIDCodeValues()

            ' Abort early
            If RowCount <= 0 OrElse _
               ValueTable Is Nothing OrElse _
               ValueTable.Count <= 0 Then Exit Sub

            For Each tmpRow As EIDRow In Rows
                ' Only IDs the table accepts are replaced, and each one takes the table's entry
                ' for that ID.
                If ValueTable.IsIDValid(tmpRow.ID) Then tmpRow.CurrEIDCodeValue = ValueTable(tmpRow.ID)
            Next
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Shallow copy: the Rows array and the value table are shared with the original.
            Clone = MemberwiseClone()
        End Function

    End Class
#End Region

    ''' <summary>
    ''' On each activation the form retracts if the grid is empty, and focus goes to txtID with its
    ''' text selected, ready for typing.
    ''' </summary>
    Private Sub dlgGetNextEmployee_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Activated
        Try
            Dim colCount As Integer
            colCount = Me.grdResults.Rows.Count
            If colCount <= 0 Then
                Me.Height = RETRACTED_HEIGHT
            End If
            Me.txtID.Focus()
            Me.txtID.SelectAll()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Ctrl combinations are left to other handlers. Enter starts a search, and Escape closes the
    ''' dialog with Cancel.
    ''' </summary>
    Private Sub dlgGetNextEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            ' Processing will be handled by the KeyPress methods of the controls,
            ' global processing of the KeyPress event are handled by the Main Form
            Exit Sub
        Else
            ' Process other keyboard operations
            ' Handle the Return key event
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
                PerformSearch(sender, EventArgs.Empty)
                Exit Sub
            ElseIf e.KeyCode = Keys.Escape Then
                CloseMe()
            End If
        End If

    End Sub
    Private Sub dlgGetNextEmployee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' Clears any leftover error icon or status text before the first display.
            ClearError(sender, e)
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub
#Region "Menu and Toolbar Methods"
    ''' <summary>
    ''' Moves focus between the ID and name boxes, so the user can switch search type from the
    ''' keyboard.
    ''' </summary>
    Private Sub tsmToggleSearchType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmToggleSearchType.Click

        Try

            If Me.txtID.Focused Then
                Me.txtName.Focus()
            Else
                Me.txtID.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
        ' Any keystroke in the ID box removes the current error icon and status message.
        ClearError(sender, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Limits txtID to the chosen ID type's length: 20 for the blank index-0 entry, otherwise the
    ''' row's MaxLength. It does nothing while RenderEIDTable is rebuilding the list.
    ''' </summary>
    Private Sub cmbIDType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIDType.SelectedIndexChanged
        Dim idRow As EIDRow
        Try
            If IgnoreIDTypeSelection Then Exit Sub

            If cmbIDType.SelectedIndex <= 0 Then   ' The auto-id option is selected
                txtID.MaxLength = 20

            Else
                idRow = TryCast(GetSelectedListItemTag(cmbIDType), EIDRow)
                If Not idRow Is Nothing Then
                    txtID.MaxLength = idRow.MaxLength
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After the user leaves txtID, the list is rebuilt so that only types fitting the typed length
    ''' remain. RenderEIDTable resets the selection to index 0, so a type the user picked is
    ''' reselected if the ID still fits. For example, with a type of MaxLength 6 chosen and 8
    ''' characters typed, the combo stays on the blank entry.
    ''' </summary>
    Private Sub txtID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.Validated
        Dim lastIDTypeSel As Boolean
        Dim eidSel As EIDRow
        Try
            ' Both values are captured before RenderEIDTable clears the items, since the selection
            ' is lost once the list is rebuilt.
            lastIDTypeSel = cmbIDType.SelectedIndex <= 0
            eidSel = Nothing
            eidSel = TryCast(GetSelectedListItemTag(cmbIDType), EIDRow)
            ' Repopulate the combo Box using the idData(1).value as a criteria IE: Clear out 
            ' selections that have no value and display currently viewable selections that 
            ' have values
            RenderEIDTable(sender, e)

            ' If the user manually selected an ID type then we need to try to keep that 
            ' selection
            If Not lastIDTypeSel Then
                ' Determine if the user is trying to lookup an employee by an ID value
                Dim id As String = Trim(txtID.Text)
                Dim idLen As Integer = 0
                If Not String.IsNullOrEmpty(id) Then
                    idLen = id.Length
                End If
                If Not eidSel Is Nothing Then
                    ' If the user wants to look for an ID THAT IS LONGER THEN 
                    ' that acceptable to the ID CodeType, then look by Auto-ID instead
                    If idLen > eidSel.MaxLength Then
                        Exit Sub
                    Else
                        ' If we get here then the EIDSelection is still OK so we need to 
                        ' repopulate the various fields
                        SelectItemByTag(cmbIDType, eidSel)

                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSearch.Click, tsmSearch.Click
        ' The toolbar button and the menu item both go through the same guarded search.
        PerformSearch(sender, e)
    End Sub

    Private Sub tsmClearScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClearScreen.Click, tsmClearScreen.Click
        ' The toolbar button and the menu item reset the whole dialog, including any current
        ' selection.
        ClearForm(sender, e)
    End Sub

    Private Sub tsmGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        grdResults.OutputGrid()
    End Sub
    ''' <summary>
    ''' Returns the employee in the grid's current row. This needs a row, a current row, an Employee
    ''' in its Tag and district permission. Each failure leaves the dialog open with a status
    ''' message.
    ''' </summary>
    Private Sub tsmReturnSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbReturnSelected.Click, tsmReturnSelected.Click
        Dim selEmployee As Employee
        Dim row As DataGridViewRow
        Dim rowTag As Object
        Dim opErrMsg As String
        With grdResults
            If .Rows.Count <= 0 Then Exit Sub
            row = .CurrentRow
            If row Is Nothing Then
                DisplayStatus("Please select an employee from the grid")
                Exit Sub
            End If

            rowTag = row.Tag
            selEmployee = TryCast(rowTag, Employee)
            opErrMsg = String.Empty

            If selEmployee Is Nothing Then
                DisplayStatus("Please select an employee from the grid")
                Exit Sub

            End If
            If Not IsEmployeeSelectable(selEmployee, opErrMsg) Then
                DisplayStatus(opErrMsg)
                Exit Sub
            End If


            Me.CurrEmployee = selEmployee
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End With
    End Sub
    ''' <summary>
    ''' The only check is the district permission. opErrMsg is changed only on failure, so callers
    ''' should start with an empty string.
    ''' </summary>
    Private Function IsEmployeeSelectable(ByVal emp As Employee, ByRef opErrMsg As String) As Boolean
        Dim result As Boolean = False
        If Not modGlobal.IsDistrictAllowed(emp.District) Then
            opErrMsg = "Your security settings do not allow you to work with this employee's data"
        Else
            result = True
        End If
        Return result
    End Function

    Private Sub tsmClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        CloseMe()
    End Sub
#End Region

    Private Sub grdResults_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResults.MouseDoubleClick
        ' A double-click acts like Return Selected, but only when the grid has a current row.
        If grdResults.CurrentRow Is Nothing Then Exit Sub
        tsmReturnSelected_Click(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' The ID and name boxes are mutually exclusive: typing in one clears the other. Clearing the
    ''' other box raises its own TextChanged, and the processing flag stops that nested call from
    ''' clearing the box being typed in.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtID.TextChanged
        ' Static variables
        Static processing As Boolean = False

        If processing Then Exit Sub
        processing = True

        Try
            If sender Is txtID Then
                txtName.Clear()
            Else
                txtID.Clear()
            End If
        Catch ex As Exception

        End Try
        processing = False
    End Sub
    ''' <summary>
    ''' On entering either box, any existing text is selected so new typing replaces it. An empty
    ''' box is left as it is.
    ''' </summary>
    Private Sub txtName_Enter(sender As Object, e As EventArgs) Handles txtName.Enter, txtID.Enter
        Dim tb As TextBox
        Try
            tb = TryCast(sender, TextBox)

            If Not String.IsNullOrEmpty(tb.Text) Then
                tb.SelectAll()
            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
