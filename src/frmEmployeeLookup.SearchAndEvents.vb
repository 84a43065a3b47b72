' Runs the employee lookup's search-and-select cycle. The user fills the active tab's field (SSN,
' external reference or last name) and picks a district; the input is checked and turned into a
' search spec for Employee.Search over the socket proxy. The results are sorted by name and loaded
' into grdResults, one tagged row per employee, and the first row is then selected as if
' double-clicked. _IsSearching blocks a second search while one is running, and _Employees holds
' the last result. The GETEMX security bytes read at form load control how column 4 is labelled
' and filled, so Load must run before any search is shown.
Option Strict On
Option Explicit On

Imports System.Text
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.QSSNET
Imports TELTANORSystem.QSSNETShared
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmEmployeeLookup
    Inherits System.Windows.Forms.Form

    'True when user double clicks on grid, telling me that this is not a simple focus change
    'but rather a requeste to invoke selection

#Region "Search Related Members and Methods"

    ''' <summary>
    ''' Fills grdResults from pE, one row per element, then selects row 0 and reports the count. It
    ''' expects at least one element, because row 0 is selected after the loop; InvokeSearch calls
    ''' it only when the search returned an array.
    ''' </summary>
    Private Sub ShowSearchResults(ByVal pE As Employee.EMP_DATA())
        'load the grid with the correct stuff
        With grdResults
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .Rows.Clear()
            ' The header of column 4 comes from the 11th GETEMX character: "L" gives External Ref,
            ' "R" or "B" gives SSN/Ext Ref, and any other value, including the digits, gives SSN.
            Select Case _GETEMXByte11
                Case "L"
                    .Columns(4).HeaderText = "External Ref"
                Case "R", "B"
                    .Columns(4).HeaderText = "SSN/Ext Ref"
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    .Columns(4).HeaderText = "SSN"
                Case Else
                    .Columns(4).HeaderText = "SSN"
            End Select

            ' Rows are created up front so that cells can be addressed by index; an array indexed
            ' 0 to 4 gives UBound 4 and so 5 rows. The loop assumes the array starts at 0, so that
            ' array index and row index agree.
            .RowCount = UBound(pE) + 1
            For i As Integer = LBound(pE) To UBound(pE)
                .Item(0, i).Value = getDisplayNameForGrid(pE(i))
                ' Only the first letter of the gender text is shown, and a "U" is shown as a dash.
                Dim strGender As String = pE(i).Gender.ToString.Substring(0, 1)
                If strGender = "U" Then
                    strGender = "-"
                End If

                .Item(5, i).Value = strGender
                ' The name in column 1 is left empty when the last name is blank after trimming;
                ' otherwise it reads "Last, First Middle", with each part trimmed.
                If String.IsNullOrEmpty(Trim(pE(i).HLName)) Then
                    .Item(1, i).Value = Nothing
                Else
                    .Item(1, i).Value = Trim(pE(i).HLName) + ", " + Trim(pE(i).HFName) + Space(1) + Trim(pE(i).HMName)
                End If
                .Item(2, i).Value = Trim(pE(i).PName)
                .Item(3, i).Value = pE(i).District
                'this is important
                .Item(4, i).Tag = pE(i).SSN
                ' The visible value may be masked or replaced by EnforceUserSecForGrid according
                ' to both GETEMX bytes, while the Tag keeps the raw SSN. Code that needs the real
                ' SSN must read the Tag, not the Value.
                .Item(4, i).Value = EnforceUserSecForGrid(pE(i), _GETEMXByte11, _GETEMXByte12)
                .Item(6, i).Value = pE(i).EmpType
                .Item(7, i).Value = pE(i).WorkLocation
                .Item(8, i).Value = pE(i).BargainingUnit
                .Item(9, i).Value = pE(i).ReportCode
                .Item(10, i).Value = pE(i).LeaveGroup
                ' A termination date is shown only when TermFlag is "y" or "Y"; a missing flag or
                ' any other value leaves column 11 empty.
                If pE(i).TermFlag IsNot Nothing Then
                    If UCase(pE(i).TermFlag) = "Y" Then
                        .Item(11, i).Value = getMMDDYYYYDateFromDate(pE(i).TermDate)
                    Else
                        .Item(11, i).Value = Nothing
                    End If
                Else
                    .Item(11, i).Value = Nothing
                End If
                .Item(12, i).Value = GetTrimmedPhoneNumber(pE(i).WorkPhone.Number.ToString)
                'get a copy of all of employee data stored in Grid
                .Rows(i).Tag = pE(i)
            Next
            ' Gives the grid focus and highlights the first row, which exists because pE is not
            ' empty.
            .Select()
            .Rows(0).Selected = True
        End With

        DisplayStatus("Search complete. " + (UBound(pE) + 1).ToString + " record(s) found.")
        CloseProgress()
        ' Rows are coloured from _DisplayedEmployees, not from pE, so only employees in that
        ' dictionary who are also in the new results get a colour.
        ColorGridRows(_DisplayedEmployees)
        ' Resetting _GridIndex to 0 and going to that row opens the first employee at once through
        ' the simulated double-click.
        _GridIndex = 0
        GoToRow(_GridIndex)

    End Sub

    ''' <summary>
    ''' Remove color from all rows in in the data grid
    ''' </summary>
    Private Sub ResetGridRowColors()
        ' Restores the plain striping: even row indexes take the grid's default back colour and
        ' odd ones the alternating colour, undoing any colour that ColorGridRows set earlier. Any
        ' exception is ignored.
        Try
            If grdResults.RowCount > 0 Then
                For Each row As DataGridViewRow In grdResults.Rows
                    If row.Index Mod 2 = 0 Then
                        row.DefaultCellStyle.BackColor = grdResults.DefaultCellStyle.BackColor
                    Else
                        row.DefaultCellStyle.BackColor = grdResults.AlternatingRowsDefaultCellStyle.BackColor
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Given a give Employee, find its row index in the grid, if its visible
    ''' </summary>
    ''' <param name="emp"></param>
    ''' <returns></returns>
    Private Function getGridRowForEmployee(ByVal emp As Employee) As Integer
        ' Returns -1 when no row matches. Rows are matched by comparing emp.SSN with the SSN of
        ' the EMP_DATA stored in each row's Tag by ShowSearchResults, and the first match wins. If
        ' a Tag cannot be cast, the exception is swallowed and -1 is returned unless a match was
        ' already found.
        Dim rowIdx As Integer = -1
        Try
            If grdResults.RowCount > 0 Then
                For Each row As DataGridViewRow In grdResults.Rows
                    If DirectCast(row.Tag, Employee.EMP_DATA).SSN = emp.SSN Then
                        rowIdx = row.Index
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        Return rowIdx
    End Function

    ''' <summary>
    ''' Clears row colours back to striping, then paints the row of each dictionary employee found
    ''' in the grid with the colour from EmployeeLoader. Employees with no matching row are skipped,
    ''' and when two entries share an SSN the later one's colour wins.
    ''' </summary>
    Private Sub ColorGridRows(ByVal displayedEmployees As Dictionary(Of String, Employee))
        Dim row As Integer
        ResetGridRowColors()
        If displayedEmployees IsNot Nothing Then
            For Each indEmployee As KeyValuePair(Of String, Employee) In displayedEmployees
                Dim emp As Employee = indEmployee.Value
                Dim clr As Color = EmployeeLoader.getColorCodeForemployee(emp)
                row = getGridRowForEmployee(emp)
                If row >= 0 Then
                    grdResults.Rows(row).DefaultCellStyle.BackColor = clr
                End If
            Next
        End If
    End Sub

    Private Sub GoToRow(ByVal rowindex As Integer)
        ' Negative indexes are ignored, so a _GridIndex of -1 left by an empty search does
        ' nothing. _invokedByGridDoubleClick is raised only around the handler call, so the
        ' selection is treated as a request to open the employee rather than a focus change.
        If rowindex >= 0 Then
            Try
                grdResults.GoToRow(rowindex)
                _invokedByGridDoubleClick = True
                HandleGridRowDoubleClick(grdResults, New EventArgs)
                _invokedByGridDoubleClick = False
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub HandleGridRowDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowSelected(sender, e)
    End Sub

    Private Sub LoadMe()
        LoadDistrictDropdown()
    End Sub

    ''' <summary>
    ''' Lists the number of each district that IsDistrictAllowed accepts, without duplicates, and
    ''' preselects the user's logon district. If no district is allowed, or the logon district is
    ''' not in the list, a critical message is shown and End stops the whole application.
    ''' </summary>
    Private Sub LoadDistrictDropdown()
        Dim dval As String = Nothing
        Dim Msg As New StringBuilder
        With cboDistricts
            .Items.Clear()
            For Each indDistrict As KeyValuePair(Of String, IMasterfileRetriever) In modGlobal._DistrictsDictionary
                If IsDistrictAllowed(indDistrict.Key) Then
                    ' Every dictionary value is assumed to be a PERPAY.DISTRICT; any other type
                    ' would raise InvalidCastException here.
                    Dim d As PERPAY.DISTRICT = DirectCast(indDistrict.Value, PERPAY.DISTRICT)
                    dval = d.No
                    If Not .Items.Contains(dval) Then
                        .Items.Add(dval)
                    End If
                End If
            Next
            If .Items.Count = 0 Then
                With Msg
                    .AppendLine("Your system is not configured correctly to view employee data.")
                    .AppendLine()
                    .AppendLine("Specific cause: District masterfile couldn't be retrieved")
                End With
                MsgBox(Msg.ToString, MsgBoxStyle.Critical, "Employee Maintenance")
                End
            End If
            Dim idxDefault As Integer = -1 'this is the index of the default
            For k As Integer = 0 To .Items.Count - 1
                ' The match is exact string equality, so the logon district must equal a listed
                ' number character for character.
                If CStr(.Items.Item(k)) = TELTANORClass.UserDiNo Then
                    .SelectedIndex = k
                    idxDefault = k
                    Exit For
                End If
            Next
            If idxDefault < 0 Then
                With Msg
                    .AppendLine("Your system is not configured correctly to view employee data.")
                    .AppendLine()
                    .AppendLine("Specific cause: Logon district not found in masterfile records")
                End With
                MsgBox(Msg.ToString, MsgBoxStyle.Critical, "Employee Maintenance")
                End
            End If
        End With
    End Sub


    ''' <summary>
    ''' TabIndex 0 searches by SSN, 1 by external reference, and any other value by last name. All
    ''' three branches use the selected district, the user's fiscal year, the Employees coverage and
    ''' a Simple search. Ticking chkTerminated widens the term filter from ActiveOnly to Both.
    ''' </summary>
    Private Sub InvokeSearch(ByVal TabIndex As Integer)
        Dim SrchSpec As New Employee.EMPLOYEE_SEARCH_SPEC

        If TabIndex = 0 Then
            'Search By SSN
            SrchSpec.District = cboDistricts.SelectedItem.ToString
            SrchSpec.FiscalYear = TELTANORClass.UserYear
            SrchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            SrchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            SrchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            SrchSpec.TermFlag = CType(IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
            SrchSpec.Value = PadSSN(mskSSN.Text)
        ElseIf TabIndex = 1 Then
            'Search By External Reference
            SrchSpec.District = cboDistricts.SelectedItem.ToString
            SrchSpec.FiscalYear = TELTANORClass.UserYear
            SrchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
            SrchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            SrchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            SrchSpec.TermFlag = CType(IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
            Dim strTrimmed = Trim(txtExtRef.Text)
            ' The trimmed text is left-padded with spaces to at least 6 characters before
            ' padExtRef; for example "123" becomes "   123". The final value is written back to
            ' the box so that the user sees exactly what was searched.
            SrchSpec.Value = padExtRef(strTrimmed.PadLeft(6))
            txtExtRef.Text = SrchSpec.Value
        Else
            'Search By Last Name
            SrchSpec.District = cboDistricts.SelectedItem.ToString
            SrchSpec.FiscalYear = TELTANORClass.UserYear
            SrchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            SrchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            SrchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            SrchSpec.TermFlag = CType(IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
            ' The name is right-padded to 40 characters, so "SMITH" is followed by 35 spaces.
            ' Longer text is passed on unchanged, because PadRight never truncates.
            SrchSpec.Value = txtName.Text.PadRight(40)
        End If
        'search the master file
        _IsSearching = True
        ' The Finally block clears _IsSearching even when Search throws; such an exception reaches
        ' doSearch with the grid unchanged.
        Try
            _Employees = Employee.Search(_MySocketProxy, SrchSpec)
            If _Employees IsNot Nothing Then
                Array.Sort(_Employees, New Employee.EmployeeSorterByName)
            End If
        Finally
            _IsSearching = False
        End Try
        Try
            ' The old results are cleared whether or not anything was found.
            grdResults.Rows.Clear()
        Catch ex As Exception

        End Try

        ' A Nothing result means no match. Otherwise the grid is filled, the employee pool is
        ' updated and the first row is shown, in that order, before the Select actions are
        ' enabled.
        If _Employees IsNot Nothing Then
            'Display search results
            'OK, we got the recs
            Application.DoEvents()
            ' Moves the progress display on from the 26 set in doSearch to 86 while the grid is
            ' being built.
            ShowProgress(ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)
            DisplayStatus("Preparing SearchResults Panel..")
            ShowSearchResults(_Employees)
            grdResults.Item(0, 0).OwningRow.Selected = True

            'Load Employee Pool
            UpdateEmployeePool(_Employees)

            ShowSelected(Nothing, New EventArgs)
            tsbSelect.Enabled = True
            tsmSelectHighlighted.Enabled = True

        Else
            'No records found. Advise user accordingly
            Try
                CloseProgress()
            Catch ex As Exception

            End Try
            MsgBox("No employees matching the specification were found", MsgBoxStyle.Exclamation)
            ' -1 marks that there is no current grid row, which GoToRow ignores.
            _GridIndex = -1
            DisplayStatus("No records found")
            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False
        End If
    End Sub

    Private Sub tsmSelectHighlighted_Click(ByVal sender As Object, ByVal e As EventArgs)
        HandleGridRowDoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' Checks only the active tab's field, then the district, and returns False at the first empty
    ''' one, with an error icon beside that control. The icons are cleared only when everything
    ''' passes.
    ''' </summary>
    Private Function ValidateSearchSpec() As Boolean
        If tabSearch.SelectedIndex = 1 Then 'search by External Reference
            Dim errmsg As String = Nothing
            If Trim(txtExtRef.Text) = vbNullString Then
                errmsg = "Please type an External reference number to search"
                ErrorProvider1.SetError(txtExtRef, errmsg)
                Return False
            End If
        ElseIf tabSearch.SelectedIndex = 2 Then
            Dim errmsg As String = Nothing
            If Trim(txtName.Text) = vbNullString Then
                errmsg = "Please type a name to search"
                ErrorProvider1.SetError(txtName, errmsg)
                Return False
            End If
        ElseIf tabSearch.SelectedIndex = 0 Then 'search by SSN
            Dim errmsg As String = Nothing
            ' This mask format makes Text return only the characters the user typed, so a blank
            ' mask counts as empty instead of showing prompt or literal characters.
            mskSSN.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
            If Trim(mskSSN.Text) = vbNullString Then
                errmsg = "Please type a SSN to search"
                ErrorProvider1.SetError(mskSSN, errmsg)
                Return False
            End If
        End If
        If Trim(cboDistricts.Text) = vbNullString Then
            Dim errmsg As String = Nothing
            errmsg = "Please select a district from the dropdown list"
            ErrorProvider1.SetError(cboDistricts, errmsg)
            Return False
        Else
            ErrorProvider1.Clear()
            Return True
        End If
    End Function


    ''' <summary>
    ''' Refuses to start while a search is running, then validates the input. It maps tab 0 to
    ''' InvokeSearch(0), tab 2 to InvokeSearch(2) and any other tab to InvokeSearch(1), matching
    ''' InvokeSearch's own tab numbering.
    ''' </summary>
    Private Sub doSearch()
        If _IsSearching Then Exit Sub


        If ValidateSearchSpec() = False Then Exit Sub
        If tabSearch.SelectedIndex = 0 Then
            ' The untrimmed emptiness test below runs after validation has already rejected blank
            ' or space-only text, so it only catches an empty string.
            mskSSN.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
            If mskSSN.Text = vbNullString Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical)
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
                mskSSN.Clear()
                mskSSN.Focus()
                mskSSN.SelectAll()
                Exit Sub
            Else
                ' Lets the status bar and the progress display repaint before the search blocks
                ' the UI thread.
                Application.DoEvents()
                DisplayStatus("Invoking search by SSN")
                ShowProgress(ApplicationFriendlyName, "Invoking search by SSN", 26, True, False, 0)
                InvokeSearch(0)
                Exit Sub
            End If
        ElseIf tabSearch.SelectedIndex = 2 Then
            If txtName.Text = vbNullString Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical)
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
                txtName.Clear()
                txtName.Focus()
                txtName.SelectAll()
                Exit Sub
            Else
                Application.DoEvents()
                DisplayStatus("Invoking search by Last Name")
                ShowProgress(ApplicationFriendlyName, "Invoking search by Last Name", 26, True, False, 0)
                InvokeSearch(2)
                Exit Sub
            End If
        Else
            If txtExtRef.Text = vbNullString Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical)
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
                txtExtRef.Clear()
                txtExtRef.Focus()
                txtExtRef.SelectAll()
                Exit Sub
            Else
                Application.DoEvents()
                DisplayStatus("Invoking search by External Reference Number")
                ShowProgress(ApplicationFriendlyName, "Invoking search by External Reference #", 26, True, False, 0)
                InvokeSearch(1)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub mskSSN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mskSSN.KeyDown
        ' Any keystroke clears the validation icons, and Enter starts a search directly from the
        ' SSN box.
        ErrorProvider1.Clear()
        If e.KeyCode = Keys.Enter Then doSearch()
    End Sub

    Private Sub tsbSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSearch.Click
        doSearch()
    End Sub

    Private Sub tabSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Switching tabs empties the newly shown tab's field and focuses it, so a value typed on
        ' another tab is never searched by mistake. Any exception is ignored.
        Try
            If tabSearch.SelectedIndex = 0 Then
                mskSSN.Clear()
                mskSSN.Focus()
                mskSSN.SelectAll()
            ElseIf tabSearch.SelectedIndex = 2 Then
                txtName.Clear()
                txtName.Focus()
                txtName.SelectAll()
            Else
                txtExtRef.Clear()
                txtExtRef.Focus()
                txtExtRef.SelectAll()
            End If
        Catch ex As Exception

        End Try


    End Sub

#End Region

    Private Sub qgResults_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qgResults.SelectionChanged
        ' If there is no current row or cell 1 is empty, the exception is swallowed and
        ' _SelectionID keeps its previous value. The selection check and the toolbar refresh run
        ' either way.
        Try
            _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
        Catch ex As Exception

        End Try

        CheckSelection()
        SetMode_ToolBarandStatus()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CloseProgress()
        Catch ex As Exception

        End Try
        ' Mid counts from 1, so these are the 11th and 12th characters of the GETEMX setting; a
        ' shorter string gives an empty string, which ShowSearchResults treats as SSN. They must
        ' be read before any search, and LoadMe runs last because it can end the application.
        _GETEMXByte11 = Mid(_SecuritySettings("GETEMX"), 11, 1)
        _GETEMXByte12 = Mid(_SecuritySettings("GETEMX"), 12, 1)
        SetupIcons()
        RegisterEventDelegates()
        _ReadyToProcessData = True
        SetMode_ToolBarandStatus()
        ApplySettings()
        SystemSecurityManager.InitSystemSecurity()
        LoadMe()
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The caption is rebuilt on every resize from the application name and the user's district
        ' number and name.
        SetupFormCaption(Me, ApplicationFriendlyName, TELTANORClass.UserDiNo + " - " + TELTANORClass.UserDiName, "TELTANOR/OASIS")
    End Sub

    Private Sub tsMain_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsMain.ItemClicked
        ' The clicked item's Text picks the command, so only the texts listed in cmdCentral do
        ' anything.
        cmdCentral(e.ClickedItem.Text)
    End Sub

    Private Sub qgResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles qgResults.DataError
        ' Handling this event stops the grid from showing its default error dialog when a cell
        ' value cannot be shown.
        e.Cancel = True
    End Sub

    Private Sub mnuShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowStatus()
    End Sub

    Private Sub MenuItemClicked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmInspect.Click, tsmGridRefresh.Click, tsmClear.Click, tsmGridOutput.Click, tsmPrint.Click
        ' For a menu item, ToString returns its Text, so these items go through the same text
        ' dispatch as the toolbar.
        cmdCentral(sender.ToString)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click, tlStrpBttnCancel.Click
        Me.Close()
    End Sub

    Public Sub PrintForm()
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub frmSTT012_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    Private Sub ClearEmployeeInfo(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Resets the selection to the structure of a blank Employee and puts back the caption
            ' texts held in each label's Tag; the external reference caption is reset only while
            ' it is visible.
            SelectedEmployee = Employee.ToStructure(New Employee(Nothing, Nothing))
            lblSSNCaption.Text = CStr(lblSSNCaption.Tag)
            If lblExtRefCaption.Visible Then lblExtRefCaption.Text = CStr(lblExtRefCaption.Tag)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub cmdGridOutput()
        Try
            qgResults.OutputGrid()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Set while cmdCentral runs, so a second command that arrives during a long output or print is
    ''' ignored.
    ''' </summary>
    Private r As Boolean
    Private Sub cmdCentral(ByVal strCommand As String)
        If r Then Exit Sub
        r = True
        ' Each command accepts its text with or without the shortcut suffix; any other text does
        ' nothing.
        Select Case strCommand
            Case "Grid Output [Shift+F11]", "Grid Output"
                cmdGridOutput()

            Case "Print Screen", "Print Screen [F11]"
                cmdPrintScreen()
        End Select
        r = False
    End Sub
End Class
