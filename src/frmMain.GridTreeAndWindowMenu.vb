' Fills and navigates the employee search-results grid, loads employee data forms from tree
' clicks, and rebuilds the Window menu that lists employees with open data forms.
' ShowSearchResults writes one grid row per employee record and stores that record in the row's
' Tag. It then colors the rows and calls GoToRow, which may simulate a double-click on the first
' row. Row coloring finds rows by comparing SSNs in those Tags against the _DisplayedEmployees
' dictionary that RefreshWindowMenu stores. Tree clicks pass through HandleNodeLeftClick into
' LoadDataFormForNodes, which reads the shared SelectedEmployee and records _CurrNodeText for
' getHeader; several boolean flags each suppress one action and are cleared once consumed.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.Constants
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

#Region "Private member variables"

#End Region

#Region "Private member constants"

#End Region

#Region "Thin Wrapper around Family Tree"

#End Region

#Region "Private core member variables used by SelectedEmployee and SelectedEmpMaint"

#End Region

#Region "Private helper functions for Changing the current grid selected row"

#End Region

#Region "Private helper functions for displaying search results"

    ''' <summary>
    ''' Rebuilds grdResults from the search records, stores each record in its row's Tag, reports
    ''' the count, and then recolors the rows and moves to row 0.
    ''' </summary>
    Private Sub ShowSearchResults(ByVal pE As Employee.EMP_DATA())

        ' Marks the coming selection as coming from a search and not from the Recent Employee
        ' drop-down.
        Me._invokedByDropdownSelection = False

#Region "Set up and size the grdResults grid"

        Dim _Grid As TELTANORGridNET = Me.grdResults

        With _Grid
            ' AllCells sizing lets each row grow to fit its content instead of using a fixed
            ' height.
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            ' Old results are cleared before RowCount is set, so no row from an earlier search
            ' survives.
            .Rows.Clear()

            ' Only the header of column 4 changes here. "L" gives External Ref, "R" or "B" gives
            ' SSN/Ext Ref, and a digit or any other value gives SSN. The cell text itself comes
            ' from EnforceUserSecForGrid, which gets the same byte value.
            Select Case _GETEMXByte11
                Case "L"  ' Show Ext Ref
                    .Columns(4).HeaderText = "External Ref"
                Case "R", "B"  ' Show SSN/Ext Ref
                    .Columns(4).HeaderText = "SSN/Ext Ref"
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    .Columns(4).HeaderText = "SSN"
                Case Else
                    .Columns(4).HeaderText = "SSN"
            End Select

            ' VB.NET arrays are zero-based, so an array with UBound 4 gives RowCount 5, and grid
            ' rows 0 to 4 line up with pE indices 0 to 4 in the loop below.
            .RowCount = UBound(pE) + 1

            Dim _TempGender As String
            For i As Integer = LBound(pE) To UBound(pE)

                _Grid(0, i).Value = getDisplayNameForGrid(pE(i))

                ' Column 5 shows only the first character of the gender's text, and a value
                ' starting with "U" is shown as "-". For example, a value whose text is "Female"
                ' shows as "F".
                _TempGender = pE(i).Gender.ToString().Substring(0, 1)
                If _TempGender = "U" Then
                    _TempGender = "-"
                End If

                _Grid(5, i).Value = _TempGender

                ' The household name is written as "Last, First Middle" only when the last name is
                ' not blank; otherwise the cell stays empty. A blank middle name leaves a trailing
                ' space, as in "Last, First ".
                If String.IsNullOrEmpty(Trim(pE(i).HLName)) Then
                    _Grid(1, i).Value = Nothing
                Else
                    _Grid(1, i).Value = Trim(pE(i).HLName) & ", " & Trim(pE(i).HFName) & Space(1) & Trim(pE(i).HMName)
                End If


                _Grid(2, i).Value = Trim(pE(i).PName)
                _Grid(3, i).Value = pE(i).District

                ' The cell Tag keeps the raw SSN while Value holds the text filtered by user
                ' security, so any code that needs the real identifier must read Tag and not
                ' Value.
                _Grid(4, i).Tag = pE(i).SSN
                _Grid(4, i).Value = EnforceUserSecForGrid(pE(i), _GETEMXByte11, _GETEMXByte12)

                _Grid(6, i).Value = pE(i).EmpType
                _Grid(7, i).Value = pE(i).WorkLocation
                _Grid(8, i).Value = pE(i).BargainingUnit
                _Grid(9, i).Value = pE(i).ReportCode
                _Grid(10, i).Value = pE(i).LeaveGroup

                ' The term date is shown only when TermFlag is "y" or "Y". A null flag or any
                ' other value leaves column 11 empty.
                If pE(i).TermFlag IsNot Nothing Then
                    If UCase(pE(i).TermFlag) = "Y" Then
                        _Grid(11, i).Value = getMMDDYYYYDateFromDate(pE(i).TermDate)
                    Else
                        _Grid(11, i).Value = Nothing
                    End If
                Else
                    _Grid(11, i).Value = Nothing
                End If


                'The following line had to be added because the WorkPhone is suppled with XX-XXX-XXXX format and not just the numbers -or dash(-)
                Dim _StrippedPhoneNumber As String = GetTrimmedPhoneNumber(pE(i).WorkPhone.Number.ToString())
                _Grid(12, i).Value = _StrippedPhoneNumber

                'Store the Employee object for the row
                'in the row's Tag.  This allows us to save the object in the Recent Employee
                'list, when the user double-clicks (selects) a row from the grid.
                _Grid.Rows(i).Tag = pE(i)

            Next

            ' Gives the grid focus and highlights row 0, so the keyboard works on the results at
            ' once.
            _Grid.Select()
            _Grid.Rows(0).Selected = True

        End With

#End Region


        EntryPoint._mainForm.DisplayStatus("Search complete. " & (UBound(pE) + 1).ToString & " record(s) found.")
        ' Closes the progress display once the grid is filled and the status text is set.
        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()


        ' Recolors rows of employees that already have data forms open, using the dictionary last
        ' stored by RefreshWindowMenu.
        ColorGridRows(_DisplayedEmployees)

        'Reset the _GridIndex variable so that when user presses Enter
        'from the Employee Search form immediately after selecting an employee from the
        'Recent Employee drop-down, the data forms for the last employee opens in a new window
        'instead of just activating the open dataform for this employee.

        _GridIndex = 0

        ' With more than one record, this flag makes GoToRow only move to row 0 and then clear the
        ' flag. With a single record the flag is false, so GoToRow simulates a double-click and
        ' opens that employee's data forms.
        If Not pE Is Nothing Then


            '   - if user selects ONLY employee on a search query -  if there are other open forms for that employee
            '     double-clicking a grid row will activate the currently open form for that employee.
            '   - if user selects MULTIPLE employees with each open form - if there are other open forms for those
            '     employees during a search (selecting multeiple rows), only one instance of each open form
            '     (with the employee settings) will open for that employee.
            _donotProcessLoadOfMultipleDataforms = (pE.Length > 1)

        End If

        'Select the first row after the search results form closes
        GoToRow(_GridIndex)

    End Sub

    ''' <summary>
    ''' Restores plain banding: even-indexed rows get the grid's default back color and odd-indexed
    ''' rows get the alternating color. For example, row 3 gets the alternating color. Exceptions
    ''' are swallowed, so a failure can leave only some rows reset.
    ''' </summary>
    Private Sub ResetGridRowColors()

        Try
            If Me.grdResults.RowCount > 0 Then
                For Each resultRow As DataGridViewRow In Me.grdResults.Rows
                    If resultRow.Index Mod 2 = 0 Then
                        resultRow.DefaultCellStyle.BackColor = Me.grdResults.DefaultCellStyle.BackColor

                    Else
                        resultRow.DefaultCellStyle.BackColor = Me.grdResults.AlternatingRowsDefaultCellStyle.BackColor

                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Scans the rows in order and returns the index of the first row whose Tag record has the same
    ''' SSN as emp. It returns -1 when the grid is empty, no row matches, or the scan throws.
    ''' </summary>
    Private Function getGridRowForEmployee(ByVal emp As Employee) As Integer
        Dim gridRowIndex As Integer = -1


        Try
            If Me.grdResults.RowCount > 0 Then
                For Each resultRow As DataGridViewRow In Me.grdResults.Rows
                    If CType(resultRow.Tag, Employee.EMP_DATA).SSN = emp.SSN Then
                        gridRowIndex = resultRow.Index

                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        Return gridRowIndex
    End Function

    'Provides ability to color search form results grid rows in correlation with (when opened in new window mode) the dataform color if settings colors the row (EmpColorMode).
    Private Sub ColorGridRows(ByVal displayedEmployees As Dictionary(Of String, Employee))
        ' Resetting first sends rows of employees no longer in the dictionary back to banding.
        ' Each displayed employee's row then gets the color EmployeeLoader picks for that
        ' employee.
        Dim gridRowIndex As Integer

        'Reset all grid row colors on the search form's results grid
        ResetGridRowColors()

        If Not displayedEmployees Is Nothing Then
            For Each kvp As KeyValuePair(Of String, Employee) In displayedEmployees

                'Set the grid's row color to match it's open data form's color
                Dim bgcolor As Color = EmployeeLoader.getColorCodeForemployee(kvp.Value)

                'Get the grid row index for the specific employee
                gridRowIndex = getGridRowForEmployee(kvp.Value)

                ' A displayed employee who is not in the current results gets -1 and is skipped.
                If gridRowIndex >= 0 Then
                    Me.grdResults.Rows(gridRowIndex).DefaultCellStyle.BackColor = bgcolor
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' A negative index does nothing. After moving, a pending multi-record flag is used up and
    ''' stops here; otherwise the row double-click handler runs with _invokedByGridDoubleClick true
    ''' only for that call. Errors from moving or loading are swallowed.
    ''' </summary>
    Private Sub GoToRow(ByVal rowindex As Integer)

        If rowindex >= 0 Then
            Try
                grdResults.GoToRow(rowindex)

                If _donotProcessLoadOfMultipleDataforms Then
                    _donotProcessLoadOfMultipleDataforms = False
                    Return
                End If

                _invokedByGridDoubleClick = True
                _invokedByDropdownSelection = False
                HandleGridRowDoubleClick(grdResults, New EventArgs())
                _invokedByGridDoubleClick = False
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Accepts "First", "Previous", "Next" or "Last", with exact case. It returns Nothing for an
    ''' empty grid or when already at the edge in that direction; for example, with 5 rows at index
    ''' 4, "Next" returns Nothing. Otherwise it moves, then stores and returns the record from the
    ''' new current row's Tag. Any other string moves nothing and returns the current row's record.
    ''' </summary>
    Public Function ChangeGridRow(ByVal strDirection As String) As Employee.EMP_DATA

        If Me.grdResults.RowCount = 0 Then
            Return Nothing
        End If

        Select Case strDirection
            Case "First"
                If grdResults.RowIndex = 0 Then
                    Return Nothing
                Else
                    grdResults.MoveToFirstRow()
                End If

            Case "Previous"
                If grdResults.RowIndex = 0 Then
                    Return Nothing
                Else
                    grdResults.MoveToPreviousRow()
                End If

            Case "Next"
                If grdResults.RowIndex = grdResults.RowCount - 1 Then
                    Return Nothing
                Else
                    grdResults.MoveToNextRow()
                End If

            Case "Last"
                If grdResults.RowIndex = grdResults.RowCount - 1 Then
                    Return Nothing
                Else
                    grdResults.MoveToLastRow()
                End If

        End Select


        Me._SelectedEmployee = CType(Me.grdResults.CurrentRow.Tag, Employee.EMP_DATA)

        Return _SelectedEmployee

    End Function

    ''' <summary>
    ''' Uses the same edge rules on grdEmpMaint, then finds the dtEmployeeMaint row whose SSNDisplay
    ''' equals column 0 of the current row.
    ''' </summary>
    Public Function ChangeEmpMaintGridRow(ByVal strDirection As String) As DataRow

        If Me.grdEmpMaint.RowCount = 0 Then
            Return Nothing
        End If

        Select Case strDirection
            Case "First"
                If grdEmpMaint.RowIndex = 0 Then
                    Return Nothing
                Else
                    grdEmpMaint.MoveToFirstRow()
                End If

            Case "Previous"
                If grdEmpMaint.RowIndex = 0 Then
                    Return Nothing
                Else
                    grdEmpMaint.MoveToPreviousRow()
                End If

            Case "Next"
                If grdEmpMaint.RowIndex = grdEmpMaint.RowCount - 1 Then
                    Return Nothing
                Else
                    grdEmpMaint.MoveToNextRow()
                End If

            Case "Last"
                If grdEmpMaint.RowIndex = grdEmpMaint.RowCount - 1 Then
                    Return Nothing
                Else
                    grdEmpMaint.MoveToLastRow()
                End If

        End Select

        Try
            ' Single quotes are doubled so the value stays one DataTable.Select literal; for
            ' example, A'B becomes 'A''B'. If no row matches, the indexing throws, the error is
            ' swallowed, and the previous _SelectedEmpMaint is returned.
            Me._SelectedEmpMaint = dtEmployeeMaint.Select("SSNDisplay = '" & Me.grdEmpMaint.Item(0, Me.grdEmpMaint.RowIndex).Value.ToString().Replace("'", "''") & "'")(0)
        Catch ex As Exception

        End Try

        Return Me._SelectedEmpMaint

    End Function

#End Region

#Region "Private helper functions for handling tree operations"


    ''' <summary>
    ''' Gathers the checked nodes in the order GetAllNodes yields them, growing the array by one for
    ''' each match. It returns Nothing, not an empty array, when no node is checked.
    ''' </summary>
    Private Function GetCheckedNodes(ByVal TV As TreeView) As TreeNode()
        Dim tnArray() As TreeNode = Nothing
        Dim iArrayCnt As Integer = 0

        For Each tn As TreeNode In GetAllNodes(TV)
            If tn.Checked Then
                ReDim Preserve tnArray(iArrayCnt)
                tnArray(iArrayCnt) = tn
                iArrayCnt += 1
            End If
        Next

        Return tnArray
    End Function

    ''' <summary>
    ''' Keeps only checked nodes that are LinkNodes with a non-blank MasterFileID. It returns
    ''' Nothing when nothing is checked or nothing passes the filter.
    ''' </summary>
    Private Function GetCheckedLinks(ByVal TV As TreeView) As LinkNode()
        Dim aryRet() As LinkNode = Nothing
        Dim indx As Integer = 0

        Dim nodes() As TreeNode = GetCheckedNodes(TV)

        If nodes Is Nothing Then Return Nothing

        For Each item As TreeNode In nodes
            Dim tnd As LinkNode = TryCast(item, LinkNode)

            If tnd Is Nothing Then Continue For
            If String.IsNullOrEmpty(Trim(tnd.MasterFileID)) Then Continue For

            ReDim Preserve aryRet(indx)

            ' item is the same object as tnd, so the LinkNode array holds the original tree nodes.
            aryRet(indx) = item
            indx += 1
        Next

        Return aryRet

    End Function

    Private Sub LoadMultipleDataformsIfApplicable()

        'Don't process LoadMultipleDataformsIfApplicable because a user double-clicked on a row in the search
        'results form grid which gave warning "Will you like to load previously selected data forms for this employee'.
        If _donotProcessLoadOfMultipleDataforms Then
            ' The flag is consumed, so only this one call is skipped.
            _donotProcessLoadOfMultipleDataforms = False
            Return
        End If


        Dim _isLeftClick As Boolean = False
        Dim aryLinks() As LinkNode = Nothing

        If aryLinks Is Nothing Then

            If treeMain.SelectedNode Is Nothing Then
            Else
                If _isLeftClick = True Then
                    ' This is only appropriate to do during left-clicks, not during right-clicks
                    HandleNodeLeftClick(treeMain.SelectedNode)
                End If
            End If

        Else

            If aryLinks.Length > 0 Then
                EmployeeLoader.RearrangeDataForms()


            End If
        End If

    End Sub

    ''' <summary>
    ''' The guards run in order. A pending right-click or a click on a checkbox consumes this click
    ''' and does nothing else. A node whose parent's Tag contains "M" is ignored. A node whose own
    ''' Tag contains "M" opens the SpeedLinkTray, and every other node loads a data form.
    ''' </summary>
    Private Sub HandleNodeLeftClick(ByVal e As TreeNode)



        If _UserRightClicked Then
            _UserRightClicked = False

            Exit Sub
        End If

        If e Is Nothing Then
            Return
        End If

        If _UserClickedOnCheckBox Then
            _UserClickedOnCheckBox = False
        Else
            ' Left-click NOT directly on a Node box

            If e.Parent Is Nothing Then Return
            ' Root nodes were already rejected above, so a Parent always exists here.
            If CStr(e.Parent.Tag).Contains("M") Then Return

            If CStr(e.Tag).Contains("M") Then

                ' Clicks that only expanded the speed links are consumed here, so the tray does
                ' not open on expansion.
                If _UserExpandingSpeedLinks Then
                    ' We just expanded them, don't bring up the SpeedLinkTray
                    _UserExpandingSpeedLinks = False
                    Exit Sub
                End If

                If e Is Nothing Then
                    Exit Sub
                End If

                If e.Parent Is Nothing Then
                    _CurrNodeText = Nothing
                    Exit Sub
                End If

                ' The node text is recorded before the employee check, so getHeader reflects this
                ' node even when no employee is selected.
                _CurrNodeText = e.Text

                ' In VB, an empty string compares equal to Nothing, so an empty SSN also stops
                ' here.
                If SelectedEmployee.SSN = Nothing Then
                    Exit Sub
                End If
                ' This needs to be before the next IF so whenever the node is expanded,
                ' the tray is refreshed
                If e.Nodes.Count = 0 Then
                    Exit Sub
                End If

                ' The tray is loaded only for a node with children, for the current employee
                ' converted from its structure.
                SpeedLinkTray.LoadSpeedLink(Me, e, Employee.FromStructure(SelectedEmployee))
            Else
                LoadDataFormForNodes(e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Root nodes clear _CurrNodeText and stop. An employee with an SSN and a LinkNode are both
    ''' required. An open data form matching the employee and header is activated; otherwise a new
    ''' screen is launched with the link's security mode.
    ''' </summary>
    Private Sub LoadDataFormForNodes(ByVal node As TreeNode)

        If node Is Nothing Then
            Exit Sub
        End If

        If node.Parent Is Nothing Then
            _CurrNodeText = Nothing
            Exit Sub
        End If

        _CurrNodeText = node.Text


        If SelectedEmployee.SSN = Nothing Then
            Exit Sub
        End If

        ' The color mode is pushed before any form is found or created, so new and reused forms
        ' use the current setting.
        EmployeeLoader.EmpColorMode = _EmpColorMode


        Dim l As LinkNode = TryCast(node, LinkNode)

        If l Is Nothing Then
            Exit Sub
        End If


        Dim message As String = Nothing
        ' The wait text prefers the link's title-bar description and falls back to the node text.
        If Not String.IsNullOrEmpty(Trim(l.TitleBarDescription)) Then
            message = "Loading " & Trim(l.TitleBarDescription) & " for " & Employee.getDisplayedName(Employee.FromStructure(SelectedEmployee)) & "..."
        Else
            message = "Loading " & Trim(l.Text) & " for " & Employee.getDisplayedName(Employee.FromStructure(SelectedEmployee)) & "..."
        End If
        frmWait.WaitMessage = message
        ' Lets the wait form repaint with the new message before the slower loading below.
        Application.DoEvents()

        Try
            If Not frmWait.Visible Then
                frmWait.Show()
            End If
        Catch ex As Exception

        End Try


        ' The mode comes from the link's SecurityFlag and is passed only when a new screen is
        ' launched.
        _CurrDataFormMode = StringToDataFormMode(l.SecurityFlag)

        Application.DoEvents()

        ' The lookup uses the employee plus the current node text from getHeader, so each tree
        ' entry for an employee maps to its own form.
        Dim r As IDataForm = EmployeeLoader.GetDataFormForEmployee(Employee.FromStructure(SelectedEmployee), getHeader())
        Application.DoEvents()
        If Not r Is Nothing Then
            EmployeeLoader.ActivateDataForm(r)
        Else
            Application.DoEvents()

            EmployeeLoader.LaunchEmployeeScreen(Me, l, Employee.FromStructure(SelectedEmployee), getHeader(), _CurrDataFormMode)
        End If


        Try
            frmWait.Close() 'Added here because frmWait.Visible = false because of EndWait() called from LoadDatatable()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the text of the last clicked non-root node, or Nothing after a root click;
    ''' LoadDataFormForNodes uses it as the form header.
    ''' </summary>
    Private Function getHeader() As String
        Return _CurrNodeText
    End Function

#End Region

#Region "Private helper functions for Forms Settings handling"

    ''' <summary>
    ''' RefreshWindowMenu enables the settings menu only when no employee screens are open and
    ''' disables it otherwise.
    ''' </summary>
    Private Sub EnableDisableFormSettingsMenu(ByVal enableDisable As Boolean)

        Me.tsmEmployeeSettings.Enabled = enableDisable
    End Sub

    ''' <summary>
    ''' Stores the dictionary for later coloring by ShowSearchResults. Nothing resets row colors and
    ''' leaves the menu untouched. An empty dictionary clears the menu, resets colors and enables
    ''' settings. Otherwise the menu is rebuilt with one item per employee, the global commands, and
    ''' a submenu under each employee item.
    ''' </summary>
    Friend Sub RefreshWindowMenu(ByVal displayedEmployees As Dictionary(Of String, Employee))

        _DisplayedEmployees = displayedEmployees

        If displayedEmployees Is Nothing Then
            ResetGridRowColors()
            Return
        End If

            With mnuWindow
                ' Old items are cleared, so handlers added on an earlier rebuild go away with
                ' their items.
                .DropDownItems.Clear()

                If displayedEmployees.Count = 0 Then
                    ResetGridRowColors()
                    EnableDisableFormSettingsMenu(True)
                    Return
                Else
                    EnableDisableFormSettingsMenu(False)
                End If

                For Each ent As KeyValuePair(Of String, Employee) In displayedEmployees

                    Dim it As ToolStripMenuItem = .DropDownItems.Add(Employee.getDisplayedName(ent.Value))
                    With it
                        ' The "EMP." prefix marks employee items for the submenu pass below, and
                        ' the Tag gives the submenu handlers their employee.
                        .Name = "EMP." & ent.Key
                        .Tag = ent.Value
                        .Image = _EmployeeIcon
                    End With
                Next

                If displayedEmployees.Count > 0 Then
                    .DropDownItems.Add("-")
                End If

                Dim it1 As ToolStripMenuItem = .DropDownItems.Add("Close all employee screens")
                With it1
                    .Name = "CLOSEALL"
                    AddHandler .Click, AddressOf CloseAllHandler
                End With

                Dim it2 As ToolStripMenuItem = .DropDownItems.Add("Minimize all employee screens")
                With it2
                    .Name = "MINIMIZEALL"
                    AddHandler .Click, AddressOf MinimizeAllHandler
                End With

                Dim it3 As ToolStripMenuItem = .DropDownItems.Add("Show all employee screens")
                With it3
                    .Name = "SHOWALL"
                    AddHandler .Click, AddressOf ShowAllHandler
                End With

                .DropDownItems.Add("-")

                Dim it4 As ToolStripMenuItem = .DropDownItems.Add("Rearrange all employee screens")
                With it4
                    .Name = "REARRANGE"
                    AddHandler .Click, AddressOf RearrangeHandler
                End With

                Try
                    For Each menuEntry As ToolStripItem In Me.mnuWindow.DropDownItems
                        Dim item As ToolStripMenuItem = TryCast(menuEntry, ToolStripMenuItem)
                        If item IsNot Nothing Then
                            ' None of the global command names (CLOSEALL, MINIMIZEALL, SHOWALL,
                            ' REARRANGE) contains "EMP", so only employee items get submenus.
                            If item.Name.IndexOf("EMP") >= 0 Then
                                Dim itm2 As ToolStripMenuItem = item.DropDownItems.Add("Switch to:")
                                With itm2
                                    .Name = item.Name & ".GOTO"
                                End With

                                Dim itm As ToolStripMenuItem = item.DropDownItems.Add("Show all screens for this employee")
                                With itm
                                    .Name = item.Name & ".SHOWALLTHIS"
                                    AddHandler .Click, AddressOf ShowAllThisHandler
                                End With


                                Dim itmm As ToolStripMenuItem = item.DropDownItems.Add("Minimize all screens for this employee")
                                With itmm
                                    .Name = item.Name & ".MINIMIZEALLTHIS"
                                    AddHandler .Click, AddressOf MinimizeAllThisHandler
                                End With

                                Dim itm3 As ToolStripMenuItem = item.DropDownItems.Add("Close all screens for this employee")
                                With itm3
                                    .Name = item.Name & ".CLOSEALLTHIS"
                                    AddHandler .Click, AddressOf CloseAllThisHandler
                                End With

                                Dim itm4 As ToolStripMenuItem = item.DropDownItems.Add("Show all other employee screens")
                                With itm4
                                    .Name = item.Name & ".SHOWALLOTHERS"
                                    AddHandler .Click, AddressOf ShowAllOthersHandler
                                End With

                                Dim itmm2 As ToolStripMenuItem = item.DropDownItems.Add("Minimize all other employee screens")
                                With itmm2
                                    .Name = item.Name & ".MINIMIZEALLOTHERS"
                                    AddHandler .Click, AddressOf MinimizeAllOthersHandler
                                End With

                                Dim itm5 As ToolStripMenuItem = item.DropDownItems.Add("Close all other employee screens")
                                With itm5
                                    .Name = item.Name & ".CLOSEALLOTHERS"
                                    AddHandler .Click, AddressOf CloseAllOthersHandler
                                End With

                            End If
                        End If
                    Next

                    'Apply grid row colors to data forms that are set to EmpColorMode = EMP
                    ColorGridRows(displayedEmployees)
                Catch ex As Exception

                End Try

            End With

    End Sub

    ''' <summary>
    ''' Each per-employee handler reads the employee from OwnerItem.Tag, which is the parent "EMP."
    ''' item set in RefreshWindowMenu.
    ''' </summary>
    Private Sub MinimizeAllOthersHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emp As Employee = CType(CType(sender, ToolStripMenuItem).OwnerItem.Tag, Employee)

        EmployeeLoader.MinimizeAllDataFormsForOtherEmployees(emp)

    End Sub

    Private Sub CloseAllThisHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emp As Employee = CType(CType(sender, ToolStripMenuItem).OwnerItem.Tag, Employee)

        EmployeeLoader.CloseAllDataFormsForEmployee(emp)

    End Sub

    Private Sub MinimizeAllThisHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emp As Employee = CType(CType(sender, ToolStripMenuItem).OwnerItem.Tag, Employee)

        EmployeeLoader.MinimizeAllDataFormsForEmployee(emp)

    End Sub

    Private Sub ShowAllThisHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emp As Employee = CType(CType(sender, ToolStripMenuItem).OwnerItem.Tag, Employee)

        EmployeeLoader.ShowAllDataFormsForEmployee(emp)

    End Sub

    Private Sub ShowAllOthersHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emp As Employee = CType(CType(sender, ToolStripMenuItem).OwnerItem.Tag, Employee)

        EmployeeLoader.ShowAllDataFormsForOtherEmployees(emp)

    End Sub

    ''' <summary>
    ''' The global handlers act on all open data forms, whatever employee they belong to.
    ''' </summary>
    Private Sub CloseAllHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EmployeeLoader.CloseAllOpenDataForms()
    End Sub

    Private Sub MinimizeAllHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EmployeeLoader.MinimizeAllOpenDataForms()
    End Sub

    Private Sub ShowAllHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EmployeeLoader.ShowAllOpenDataForms()
    End Sub

    Private Sub RearrangeHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EmployeeLoader.RearrangeDataForms()
    End Sub

    Private Sub CloseAllOthersHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim emp As Employee = CType(CType(sender, ToolStripMenuItem).OwnerItem.Tag, Employee)
        EmployeeLoader.CloseAllDataFormsForOtherEmployees(emp)
    End Sub

#End Region

End Class
