' Routes user actions on the main form to the screens that handle them. Tree-node double-clicks
' are dispatched by task name to maintenance, report, authorization or web-report forms, and
' toolbar command text is dispatched by cmdCentral to the add, change, inspect, delete, print and
' refresh handlers. Most handlers build a MaintRequest or ReportRequest tagged with a module ID
' and pass it to MaintLauncher or ReportLauncher, choosing the target from whichever grid is
' visible. The recently viewed combo reloads a chosen employee or employee list, and
' _ignoreRecentlyViewedEmployeeComboSelection stops index changes made inside the handler from
' re-entering it. Deletion is asynchronous: cmdDelete saves the row and holds the form, and
' HandleDelete unhooks itself, removes the row and releases the form.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase.TELTANORNetBaseEnumerations

Partial Public Class frmMain
    Inherits Form
    Implements ITerminator

#Region " Instance Variables "

#End Region

#Region " Methods "

    ''' <summary>
    ''' EnableDisableMenuKeys runs before the null check, so it runs for a null node too. Only nodes
    ''' flagged as a module or task launch anything, and a task name that no Case lists does
    ''' nothing.
    ''' </summary>
    Private Sub HandleLinkNodeDblClick(ByVal LN As LinkNode)

        EnableDisableMenuKeys(LN)

        If (LN IsNot Nothing) Then

            Dim strModTaskNameAndFlag As String = Trim(LN.ModuleOrTaskName) & "<>" & LN.ModuleOrTaskFlag


            If LN.IsModuleOrTask Then
                ' Names are trimmed before matching, so a padded name such as "STT010  " still
                ' matches.
                Select Case Trim(LN.ModuleOrTaskName)
                    Case "STT010", "STT011", "STT012", "STT020"
                        LaunchMaintScreen(LN)

                    Case "STT110", "STT180", "STT170", "STT120", "STT130", _
                         "STT140", "STT150", "STT160"
                        LaunchReportScreen(LN)

                    Case "SCS500"
                        ' A GenerateCodeSecurity value of "1" refuses access. Any other value
                        ' opens the form.
                        If (UserSecurityManager.USERSEC_SCS500.GenerateCodeSecurity = "1") Then
                            MsgBox("You do not have access to Authorization Code Generation", MsgBoxStyle.Critical, "Authorization Code Generation")
                        Else
                            Dim fm As New frmSCS500
                            fm.Show()
                            Exit Select
                        End If
                    Case "SCS510"
                        Dim fm As New frmSCS510
                        fm.Show()
                        Exit Select
                    Case "SCS300", "SCS310", _
                         "SCS400", "SCS410", "SCS520", _
                         "SCS530"
                        ' frmReport receives the trimmed, lower-cased task name, so "SCS300" is
                        ' passed as "scs300".
                        Dim weblink As New frmReport(Trim(LN.ModuleOrTaskName.ToLower))
                        weblink.Show()

                End Select
            End If
        End If
    End Sub

#Region " Launchers "

    ''' <summary>
    ''' Builds an internal report request with no input file or source. A "COMING SOON" status is
    ''' shown when ReportLauncher returns Nothing.
    ''' </summary>
    Private Sub LaunchReportScreen(ByVal LN As LinkNode)

        Dim objReportRequest As New ReportRequest()
        objReportRequest.Caller = Me
        objReportRequest.IsExternal = False
        objReportRequest.InputFile = Nothing
        objReportRequest.ModID = Trim(LN.MasterFileID)
        objReportRequest.RepName = Trim(LN.ModuleOrTaskName)
        objReportRequest.Source = Nothing

        ' Status is cleared first so that a message from an earlier launch does not stay after a
        ' successful one.
        DisplayStatus(Nothing)

        If (ReportLauncher.LaunchReport(Me, LN, objReportRequest) Is Nothing) Then

            DisplayStatus(LN.Text & " IS COMING SOON")

        End If
    End Sub

    ''' <summary>
    ''' Builds an internal maintenance request the same way as LaunchReportScreen, adds a
    ''' selected-employee guard, and then reports a Nothing result from MaintLauncher.
    ''' </summary>
    Private Sub LaunchMaintScreen(ByVal LN As LinkNode)

        Dim objMaintRequest As New MaintRequest()
        objMaintRequest.Caller = Me
        objMaintRequest.IsExternal = False
        objMaintRequest.InputFile = Nothing
        objMaintRequest.ModID = Trim(LN.MasterFileID)
        objMaintRequest.MaintName = Trim(LN.ModuleOrTaskName)
        objMaintRequest.Source = Nothing

        DisplayStatus(Nothing)

        ' STT010 and STT011 need a selected employee. When _SelectedEmployee has no SSN, the
        ' launch stops with a prompt and MaintLauncher is never called.
        Select Case objMaintRequest.MaintName
            Case "STT010", "STT011"
                If (_SelectedEmployee.SSN Is Nothing) Then
                    DisplayStatus("Please select an employee first" & "")
                    Exit Sub
                End If
        End Select

        ' On a Nothing result, any pending Messageque text is shown and then emptied so it appears
        ' only once. With no pending text, the generic "COMING SOON" message is used.
        If (MaintLauncher.LaunchMaint(Me, LN, objMaintRequest, _SelectedEmployee) Is Nothing) Then
            If (Not Messageque Is Nothing) Then
                If (Messageque.Length > 0) Then
                    DisplayStatus(Messageque)
                    Messageque = ""
                Else
                    DisplayStatus(LN.Text & " IS COMING SOON")
                End If
            Else
                DisplayStatus(LN.Text & " IS COMING SOON")
            End If

        End If

    End Sub

#End Region

#Region " Events and Event Handling "

    ''' <summary>
    ''' Rebuilds the recently viewed list each time the manager reports that its stack changed.
    ''' </summary>
    Private Sub _myRecentlyViewedEmployeesMgr_StackUpdated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _myRecentlyViewedEmployeesMgr.StackUpdated
        UpdateRecentlyViewedEmployeesManager()
    End Sub

    Private Sub cmbRecentlyViewed1_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRecentlyViewed1.DropDown

        _invokedByDropdownSelection = True

    End Sub

    ''' <summary>
    ''' Loads whatever the chosen recent item refers to. Index 0 clears the current employee. An
    ''' Employee tag is displayed, either directly or through the results grid. An EMPLOYEE_LIST tag
    ''' reruns the list search, and any other tag resets the combo to item 0. The ignore flag is set
    ''' for the duration and cleared on every exit path, including the Catch.
    ''' </summary>
    Private Sub cmbRecentlyViewed1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRecentlyViewed1.SelectedIndexChanged

        Dim empFromRecentList As Employee
        Dim employeeListFromRecentList As Employee.EMPLOYEE_LIST
        Dim selectedItemTag As Object

        Try

            ' A negative index means nothing is selected. The ignore flag marks a change made
            ' while this handler is already working, such as the SelectedIndex = 0 assignments
            ' below. Either case exits without touching state.
            If (_ignoreRecentlyViewedEmployeeComboSelection Or cmbRecentlyViewed1.SelectedIndex < 0) Then Exit Sub

            ' Only index 0 can reach here, since negative indexes exited above. Choosing it clears
            ' the employee info.
            If cmbRecentlyViewed1.SelectedIndex <= 0 Then
                ClearEmployeeInfo(sender, e)
                _ignoreRecentlyViewedEmployeeComboSelection = False
                Exit Sub
            End If

            ' Set before any code below changes SelectedIndex, so the SelectedIndexChanged raised
            ' by that change exits at the first check.
            _ignoreRecentlyViewedEmployeeComboSelection = True

            selectedItemTag = cmbRecentlyViewed1.ListItemTag(cmbRecentlyViewed1.SelectedIndex)

            If selectedItemTag Is Nothing Then
                ClearEmployeeInfo(sender, e)
                _ignoreRecentlyViewedEmployeeComboSelection = False
                Exit Sub
            End If

            ' The type comparison is exact, so a tag whose runtime type derives from Employee
            ' takes the final Else branch instead.
            If selectedItemTag.GetType Is GetType(Employee) Then

                empFromRecentList = DirectCast(selectedItemTag, Employee)

                'make sure that the user has security for the employee's district
                If IsDistrictAllowed(empFromRecentList.District) = False Then
                    MsgBox("You are not allowed to view employees of district " & empFromRecentList.District, MsgBoxStyle.Critical, "Employee Maintenance Security")
                    ' Resetting to 0 raises this event again, and the flag set above makes that
                    ' call exit at once.
                    cmbRecentlyViewed1.SelectedIndex = 0
                    _ignoreRecentlyViewedEmployeeComboSelection = False
                    Exit Sub
                End If

                ' With no employee array loaded, the employee is selected directly and added to
                ' the loader's pool before it is displayed.
                If (_Employees Is Nothing) Then

                    Me.SelectedEmployee = Employee.ToStructure(empFromRecentList)

                    EnableDisableChangeEmployeeSSNMenu()

                    Call EmployeeLoader.AddEmployeeArrayToPool(New Employee() {empFromRecentList})

                    Call Me.DisplayEmployee(Me.SelectedEmployee)
                    LoadMultipleDataformsIfApplicable()

                ElseIf (Not _invokedByGridDoubleClick) Then

                    ' Reached only when the selection was not started by a grid double-click. A
                    ' negative row is treated as "not in the grid", and the employee is appended
                    ' instead.
                    Dim newEmployeeRow As Integer = getGridRowForEmployee(empFromRecentList)

                    If newEmployeeRow < 0 Then
                        ' Grows _Employees by one slot and stores the employee at the new upper
                        ' bound. For example, an array with bounds 0..4 becomes 0..5 and the
                        ' employee goes in index 5.
                        ReDim Preserve _Employees(UBound(_Employees) + 1)
                        _Employees(UBound(_Employees)) = Employee.ToStructure(empFromRecentList)
                        Me.SelectedEmployee = Employee.ToStructure(empFromRecentList)
                        EnableDisableChangeEmployeeSSNMenu()
                        Call Me.DisplayEmployee(Me.SelectedEmployee)
                        LoadMultipleDataformsIfApplicable()

                    Else
                        ' With no current grid row this branch does nothing, and control reaches
                        ' the flag reset at the end.
                        If (Not grdResults.CurrentRow Is Nothing) Then

                            If (grdResults.CurrentRow.Index <> newEmployeeRow) Then
                                ' The grid is moved only when it is on a different row.
                                ' ShowSelected then displays the current row.
                                grdResults.GoToRow(newEmployeeRow)
                            End If

                            Call ShowSelected(sender, e)

                            LoadMultipleDataformsIfApplicable()

                            ' Cleared here as well because the Exit Sub below skips the reset at
                            ' the bottom.
                            _ignoreRecentlyViewedEmployeeComboSelection = False

                            Exit Sub

                        End If

                    End If


                End If

            ElseIf (selectedItemTag.GetType Is GetType(Employee.EMPLOYEE_LIST)) Then

                employeeListFromRecentList = DirectCast(selectedItemTag, Employee.EMPLOYEE_LIST)
                ' Reruns the saved list search, passing TELTANORClass.UserDiNo together with the
                ' stored list.
                InvokeEmployeeListSearch(TELTANORClass.UserDiNo, employeeListFromRecentList)

            Else

                If (Not _invokedByGridDoubleClick) Then

                    ' select the first item in the list if another list is displayed or the grid had been searched
                    cmbRecentlyViewed1.SelectedIndex = 0

                End If

            End If

            ' Cleared on normal completion so that the next user selection is processed.
            _ignoreRecentlyViewedEmployeeComboSelection = False

        Catch ex As Exception
            ' Cleared on error too; otherwise every later selection would be ignored.
            _ignoreRecentlyViewedEmployeeComboSelection = False
            DisplayStatus(ex.Message)
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Replaces the selection with an Employee built from Nothing values. It then restores the SSN
    ''' caption, and the external-reference caption when that label is visible, from the text kept
    ''' in each label's Tag. Errors are swallowed, so a failure part way leaves whatever state had
    ''' been reached.
    ''' </summary>
    Private Sub ClearEmployeeInfo(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emptyEmployee As New Employee(Nothing, Nothing)

        Try

            Me.SelectedEmployee = Employee.ToStructure(emptyEmployee)

            Me.lblSSNCaption.Text = CStr(Me.lblSSNCaption.Tag)

            If (Me.lblExtRefCaption.Visible) Then
                Me.lblExtRefCaption.Text = CStr(Me.lblExtRefCaption.Tag)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Exports the results grid and shows any failure in a message box, so the exception does not
    ''' reach the command dispatcher.
    ''' </summary>
    Private Sub cmdGridOutput()

        Try
            qgResults.OutputGrid()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Grid Output")

        End Try
    End Sub


    ''' <summary>
    ''' Re-entrancy guard for cmdCentral; it is True while a command runs.
    ''' </summary>
    Private in_SocketEvent As Boolean
    ''' <summary>
    ''' Maps command text to a handler. Each command is accepted with and without its shortcut
    ''' suffix, so "Change" and "Change [Ctrl+F9]" both reach cmdChange. Text that matches no Case
    ''' does nothing.
    ''' </summary>
    Private Sub cmdCentral(ByVal strCommand As String)

        ' A command that arrives while another is still running is dropped rather than queued.
        ' This can happen, for example, through the DoEvents call in cmdRefreshGrid.
        If in_SocketEvent = True Then Exit Sub
        in_SocketEvent = True

        Try
        Select Case strCommand

            Case "Add New", "Add New [Ctrl+F6]"
                Call cmdAddFrom()


            Case "Add New (No Preload)", "Add New (No Preload) [Shift+F6]"
                Call cmdAddNew()

            Case "Change", "Change [Ctrl+F9]"
                Call cmdChange()

            Case "Inspect", "Inspect [Ctrl+F5]"
                Call cmdInspect()

            Case "Delete", "Delete [Ctrl+F8]"
                Call cmdDelete()

            Case "Import Data", "Import [Ctrl+I]"
                Call cmdImport()

            Case "Grid Output [Shift+F11]", "Grid Output"
                Call cmdGridOutput()

            Case "Print Screen", "Print Screen [F11]"
                Call cmdPrintScreen()

            Case "About"
                ShowAbout()

            Case "Refresh Grid", "Refresh Grid [F5]"
                cmdRefreshGrid()

        End Select

        Finally
            ' The guard is cleared in Finally, so it is cleared even when a handler throws and
            ' later commands are not blocked.
            in_SocketEvent = False
        End Try
    End Sub

#Region "cmd methods"
    ''' <summary>
    ''' Reloads the grid by selecting the current tree node again. When booUpdateRefresh is set, the
    ''' current row index is first stored in _HeldRefreshRow.
    ''' </summary>
    Friend Sub cmdRefreshGrid()

        ' Pending window messages are processed before the row index is read.
        Application.DoEvents()
        If booUpdateRefresh Then _HeldRefreshRow = qgResults.RowIndex

        TreeNodeSelect(_SelectedTreeNode)

    End Sub
    Private Sub cmdImport()


    End Sub
    ''' <summary>
    ''' Picks the add target from the visible grid. Cross-reference adds use module ST14, keyed by
    ''' the first column of the current row, or "MAR " when there is no row or no value.
    ''' Authorization-code adds use SC16 with the user's year and the chosen district. Otherwise,
    ''' SC22 nodes open frmEmpMaint and all other nodes switch to AddNew mode and open the data
    ''' form.
    ''' </summary>
    Private Sub cmdAddNew()

        Dim objMaintRequest As MaintRequest

        If grdCrossReference.Visible = True Then

            objMaintRequest = New MaintRequest()
            objMaintRequest.Caller = Me
            objMaintRequest.IsExternal = False
            objMaintRequest.InputFile = Nothing
            objMaintRequest.ModID = "ST14"
            objMaintRequest.MaintName = ""
            objMaintRequest.Source = Nothing

            ' A RowIndex of -1 means no row, and AndAlso keeps the cell from being read in that
            ' case.
            If grdCrossReference.RowIndex <> -1 AndAlso grdCrossReference(0, grdCrossReference.RowIndex).Value IsNot Nothing Then
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, grdCrossReference(0, grdCrossReference.RowIndex).Value.ToString)
            Else
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, "MAR ")
            End If


        ElseIf grdAuthorizationCodes.Visible = True Then

            Dim objMaintReq As MaintRequest
            objMaintReq = New MaintRequest()
            objMaintReq.Caller = Me
            objMaintReq.IsExternal = False
            objMaintReq.InputFile = Nothing
            objMaintReq.ModID = "SC16"
            objMaintReq.MaintName = ""
            objMaintReq.Source = Nothing

            ' An empty district string is passed when cboDistricts has no selection.
            Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintReq, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, "", TELTANORClass.UserYear, If(cboDistricts.SelectedItem IsNot Nothing, cboDistricts.SelectedItem.ToString, ""))
        Else
            Select Case _selectedNode.MasterFileID
                Case "SC22"
                    Dim emp As New frmEmpMaint(Me, "Add")
                    emp.Show()
                    Exit Sub
                Case Else
                    ' The mode is set first so that SetMode_ToolBarandStatus and LaunchDataForm
                    ' both see AddNew.
                    _MainMode = Program_Modes.AddNew
                    SetMode_ToolBarandStatus()
                    LaunchDataForm()
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Uses the same grid routing as cmdAddNew, with three differences. Authorization codes with a
    ''' current row pass that row's DataRowView instead of an empty key. The district falls back to
    ''' TELTANORClass.UserDiNo rather than an empty string. The data form opens in AddFrom mode.
    ''' </summary>
    Private Sub cmdAddFrom()


        Dim objMaintRequest As MaintRequest

        If grdCrossReference.Visible = True Then
            objMaintRequest = New MaintRequest()
            objMaintRequest.Caller = Me
            objMaintRequest.IsExternal = False
            objMaintRequest.InputFile = Nothing
            objMaintRequest.ModID = "ST14"
            objMaintRequest.MaintName = ""
            objMaintRequest.Source = Nothing

            If grdCrossReference.RowIndex <> -1 AndAlso grdCrossReference(0, grdCrossReference.RowIndex).Value IsNot Nothing Then
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, grdCrossReference(0, grdCrossReference.RowIndex).Value.ToString)
            Else
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, "MAR ")
            End If

        ElseIf grdAuthorizationCodes.Visible = True Then

            Dim objMaintReq As MaintRequest
            objMaintReq = New MaintRequest()
            objMaintReq.Caller = Me
            objMaintReq.IsExternal = False
            objMaintReq.InputFile = Nothing
            objMaintReq.ModID = "SC16"
            objMaintReq.MaintName = ""
            objMaintReq.Source = Nothing
            If grdAuthorizationCodes.CurrentRow IsNot Nothing Then
                ' DataBoundItem is cast with DirectCast, so a row that is not bound to a
                ' DataRowView throws InvalidCastException.
                Call MaintLauncher.LaunchMaint(Me, CStr(Nothing), objMaintReq, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, DirectCast(grdAuthorizationCodes.CurrentRow.DataBoundItem, DataRowView), TELTANORClass.UserYear, If(cboDistricts.SelectedItem IsNot Nothing, cboDistricts.SelectedItem.ToString, TELTANORClass.UserDiNo))
            Else
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintReq, DATA_FORM_MODE.ADD_NO_PRELOAD.ToString, "", TELTANORClass.UserYear, If(cboDistricts.SelectedItem IsNot Nothing, cboDistricts.SelectedItem.ToString, ""))
            End If
        Else
            Select Case _selectedNode.MasterFileID
                Case "SC22"
                    Dim emp As New frmEmpMaint(Me, "Add")
                    emp.Show()
                    Exit Sub
                Case Else
                    _MainMode = Program_Modes.AddFrom
                    SetMode_ToolBarandStatus()
                    LaunchDataForm()
            End Select
        End If

    End Sub
    ''' <summary>
    ''' For cross references, Inspect reloads them for TELTANORClass.UserDiNo instead of opening a
    ''' form. Authorization codes open SC16 in INSPECT mode. Anything else opens the data form in
    ''' Inspect mode.
    ''' </summary>
    Private Sub cmdInspect()


        If grdCrossReference.Visible = True Then
            GetAllCrossReference(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo)
        ElseIf grdAuthorizationCodes.Visible = True Then
            Dim objMaintReq As MaintRequest
            objMaintReq = New MaintRequest()
            objMaintReq.Caller = Me
            objMaintReq.IsExternal = False
            objMaintReq.InputFile = Nothing
            objMaintReq.ModID = "SC16"
            objMaintReq.MaintName = ""
            objMaintReq.Source = Nothing
            Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintReq, DATA_FORM_MODE.INSPECT.ToString, "", TELTANORClass.UserYear, If(cboDistricts.SelectedItem IsNot Nothing, cboDistricts.SelectedItem.ToString(), ""))
        Else
            _MainMode = Program_Modes.Inspect
            SetMode_ToolBarandStatus()
            LaunchDataForm()
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then saves the current row index and puts the form on hold before
    ''' starting the delete. Only the NodeNodes selection issues a delete.
    ''' </summary>
    Private Sub cmdDelete()

        If MsgBox("Do you really wish to delete " & _SelectionID & " ?", _
                  MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Delete") = MsgBoxResult.No Then
            Exit Sub
        End If

        _HeldDelRow = qgResults.RowIndex
        FormHolding(True)

        Select Case _SelectedTreeNode

            Case "NodeNodes"
                ' The handler is attached before Delete is called, so a notification raised during
                ' the call is not missed. HandleDelete detaches it again.
                AddHandler _Node.NotifyRecordDeleted, AddressOf HandleDelete
                _Node.Delete(_MySocketProxy, _SelectionID)


        End Select

    End Sub
    ''' <summary>
    ''' Runs when the record is reported deleted. It detaches itself so that a later delete does not
    ''' run it twice, removes the row saved in _HeldDelRow, and releases the hold.
    ''' </summary>
    Private Sub HandleDelete()

        Select Case _SelectedTreeNode

            Case "NodeNodes"
                RemoveHandler _Node.NotifyRecordDeleted, AddressOf HandleDelete

        End Select

        Try
            ' A failure removing the row is ignored so that FormHolding(False) still runs.
            qgResults.RemoveRow(_HeldDelRow)
        Catch
        End Try

        FormHolding(False)

    End Sub


    ''' <summary>
    ''' Prints the form, then reports the print on the status bar and repaints.
    ''' </summary>
    Private Sub cmdPrintScreen()

        PrintForm()

        StatusBarSetMSG(tslStatus, "Screen print has been routed to local printer")
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Picks the change target in a fixed order. First the locations grid (ST13), keyed by column 5
    ''' of the current row, with a status message if there is no row. Then authorization codes
    ''' (SC16), then cross references (ST14, falling back to "MAR "). Finally, SC22 nodes open
    ''' employee maintenance and other nodes open the data form in Change mode.
    ''' </summary>
    Private Sub cmdChange()

        If qgrdLocations.Visible = True Then
            Dim objMaintRequest As New MaintRequest()
            objMaintRequest.Caller = Me
            objMaintRequest.IsExternal = False
            objMaintRequest.InputFile = Nothing
            objMaintRequest.ModID = "ST13"
            objMaintRequest.MaintName = ""
            objMaintRequest.Source = Nothing
            If qgrdLocations.RowIndex <> -1 AndAlso qgrdLocations(5, qgrdLocations.RowIndex).Value IsNot Nothing Then
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.CHANGE.ToString, qgrdLocations(5, qgrdLocations.RowIndex).Value.ToString)
            Else
                DisplayStatus("Please select a location first")
            End If
        ElseIf grdAuthorizationCodes.Visible = True Then
            Dim objMaintReq As MaintRequest
            objMaintReq = New MaintRequest()
            objMaintReq.Caller = Me
            objMaintReq.IsExternal = False
            objMaintReq.InputFile = Nothing
            objMaintReq.ModID = "SC16"
            objMaintReq.MaintName = ""
            objMaintReq.Source = Nothing
            Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintReq, DATA_FORM_MODE.CHANGE.ToString, "", TELTANORClass.UserYear, If(cboDistricts.SelectedItem IsNot Nothing, cboDistricts.SelectedItem.ToString, ""))
        ElseIf grdCrossReference.Visible = True Then
            Dim objMaintRequest As MaintRequest
            objMaintRequest = New MaintRequest()
            objMaintRequest.Caller = Me
            objMaintRequest.IsExternal = False
            objMaintRequest.InputFile = Nothing
            objMaintRequest.ModID = "ST14"
            objMaintRequest.MaintName = ""
            objMaintRequest.Source = Nothing

            If (grdCrossReference.RowIndex = -1 OrElse grdCrossReference(0, grdCrossReference.RowIndex).Value Is Nothing) Then
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.CHANGE.ToString, "MAR ")
            Else
                Call MaintLauncher.LaunchMaint(Me, _selectNode, objMaintRequest, DATA_FORM_MODE.CHANGE.ToString, grdCrossReference(0, grdCrossReference.RowIndex).Value.ToString)
            End If
        Else
            Select Case _selectedNode.MasterFileID
                Case "SC22"
                    ' Passes an empty string where the add commands pass "Add".
                    Dim emp As New frmEmpMaint(Me, "")
                    emp.Show()
                    Exit Sub
                Case Else
                    _MainMode = Program_Modes.Change
                    SetMode_ToolBarandStatus()
                    LaunchDataForm()
            End Select
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Selects the results row whose second cell equals RecordID and records that cell's text as
    ''' _SelectionID. _RemoteNav stays True for the whole call.
    ''' </summary>
    Friend Sub SetSelectedRecord(ByVal RecordID As String)
        Dim i As Integer
        Dim intTempRow As Integer

        _RemoteNav = True

        ' Compares by exact string match and stops at the first matching row.
        For i = 0 To qgResults.RowCount - 1
            If qgResults.Rows(i).Cells(1).Value.ToString = RecordID Then
                intTempRow = i
                Exit For
            End If
        Next

        Try
            ' A GoToRow error is swallowed, and the current row is then read as it stands.
            qgResults.GoToRow(intTempRow)
        Catch

        End Try

        Try
            ' An empty cell leaves _SelectionID unchanged, and any error while reading it is
            ' ignored.
            If qgResults.CurrentRow.Cells(1).Value.ToString <> "" Then
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            End If
        Catch

        End Try

        _RemoteNav = False
    End Sub

#End Region

End Class
