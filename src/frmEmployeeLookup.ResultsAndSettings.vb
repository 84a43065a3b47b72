' Fills the employee lookup grid with search results, keeps the user off rows whose district they
' may not access, and hands the chosen employee back to the main form. Results arrive as EMP_DATA
' arrays. GetNewEmployees uses IsEmployeeInGrid to drop records already shown. ShowSearchResults
' and ShowSearchResultsNoAutoLoad then write each record into a grdResults row, store the record
' in that row's Tag, and move to row 0 through GoToRow or GoToRowNoAutoLoad. The row Tags are what
' IsEmployeeInGrid and GoToRowNoAutoLoad read back later. ApplySettings and SaveSettings load and
' store the column layouts of both grids under fixed keys.
#Region " * frmEmployeeLookup.vb - Code behind for frmEmployeeLookup [4.90.024]"

#Region " * File Description"

'This code behind implements a generic employee_Lookup screen.

#End Region

#Region " * Imports Statements"

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.GUI.Controls

#End Region

#End Region

Partial Public Class frmEmployeeLookup
    Inherits Form

#Region " * frmEmployeeLookup Class Definition"

    Private Enum Model_Search_Result_Type
        Maint
        QuickComboList
        AcctComboList
    End Enum

    Private Enum Acct_Search_Mode
        Acct_Only
        Both_Acct_Detail
    End Enum


#End Region

#Region " * Screen Events and Shared Methods"

#Region " * Event implementation"

#Region " Toolbar Control Event Handlers"


    ''' <summary>
    ''' Serves both the tsmInspect and tlStrpBttnReturn clicks. SelectedEmployee is copied into
    ''' frmMain.reademployeebylookup before Close, so the caller can still read the choice after
    ''' this form is gone.
    ''' </summary>
    Private Sub tlStrpBttnReturn_Click(sender As Object, e As EventArgs) Handles tsmInspect.Click, tlStrpBttnReturn.Click
        frmMain.reademployeebylookup = SelectedEmployee
        Me.Close()
    End Sub

#End Region


    ''' <summary>
    ''' Prints the form first and only then reports that it was printed. Refresh repaints the screen
    ''' after the status text changes.
    ''' </summary>
    Private Sub cmdPrintScreen()

        PrintForm()
        StatusBarSetMSG(tslStatus, "Screen print has been routed to local printer")
        Refresh()

    End Sub

    'END - Event implementation
#End Region


    ''' <summary>
    ''' Any exception raised while setting the status text goes to debug output instead of
    ''' propagating, so a failed status update cannot abort the search display that calls this.
    ''' </summary>
    Protected Friend Sub DisplayStatus(message As String)
        Try
            tslStatus.Text = message
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    'created to help determine if proper grid column widths are being captured by constructor
    Private Sub GridPoke()
        On Error Resume Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Builds one "name = width" line per qgResults column and shows them all in a single message
    ''' box. The loop starts at index 1, so column 0 is not listed. A failure on one column shows
    ''' its own message box and the loop continues.
    ''' </summary>
    Private Sub DisplayGridWidths()
        Dim b As String
        Dim a As Integer
        b = ""
        For a = 1 To qgResults.Columns.Count - 1
            Try
                b = b & qgResults.Columns.Item(a).Name.ToString & " = " & qgResults.Columns.Item(a).Width.ToString & vbCrLf
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Next
        MsgBox(b)
        Return
    End Sub

#End Region

#Region " * MainInterface Implementation"

#Region " * Hidden Interface Declarations - Only Used by TELTANORMain, BRIVOZA, QSSNETSHRSTT"

#End Region

    Public Property Messageque() As String
        Get
            Return _messageque
        End Get
        Set(ByVal value As String)
            _messageque = value
        End Set
    End Property

#End Region

#Region " * Form Data Property and Member Variable Declarations"

#Region " * Form Control Read-Only Property Declarations"

#End Region

#Region " * Form Control Data Property Declarations"


    Public Property EmployeeList() As Employee.EMPLOYEE_LIST()
        Get
            Return _EmployeeList
        End Get
        Set(value As Employee.EMPLOYEE_LIST())
            _EmployeeList = value
        End Set
    End Property

#End Region

#Region " * Sticky Form Control Data Member Variable Declarations"

#End Region

#Region " * Non Control Data Property and Member Variable Declarations"

    ''' <summary>
    ''' Shown in the status bar by GoToRowNoAutoLoad when no row with an allowed district can be
    ''' reached.
    ''' </summary>
    Public Const STR_DISTNOACCESS As String = "Your security settings do not allow you to work with this employee's data"

#End Region

#End Region

#Region " * Working with Grid Data"

#Region " * Refilling With New Possible Export Write Back Candidates"

    ''' <summary>
    ''' Return a subset of the list of employees which can be seen by
    ''' the user and are not already in the grid.
    ''' Only add an employee if its record does not already exist in the grid.
    ''' when adding employees to the grid, always use this method to filter out visible employees already in the view.
    ''' </summary>
    Private Function GetNewEmployees(emps() As Employee.EMP_DATA) As Employee.EMP_DATA()
        ' Returns Nothing for Nothing input. If EmployeePool is missing or empty, the input comes
        ' back unfiltered and the grid is never checked. Otherwise the result grows by one slot
        ' per employee not already in the grid. For example, with three employees where the second
        ' is already shown, the result has two entries, the first and the third. When every
        ' employee is already shown, the result is Nothing rather than an empty array.
        Dim newEmps() As Employee.EMP_DATA
        If emps Is Nothing Then
            Return Nothing
        ElseIf EmployeeLoader.EmployeePool Is Nothing Then
            Return emps
        ElseIf EmployeeLoader.EmployeePool.Count < 1 Then
            Return emps
        End If
        'Actually filter out duplicates (employees that are already in the grid)
        Dim cnt As Integer = 0
        newEmps = Nothing
        For Each e As Employee.EMP_DATA In emps
            If Not IsEmployeeInGrid(e) Then
                ReDim Preserve newEmps(cnt)
                newEmps(cnt) = e
                cnt += 1
            End If
        Next
        Return newEmps
    End Function

#End Region

#Region " * Populating Grid with Search Results"


    Private Sub ShowSearchResultsNoAutoLoad(pE() As Employee.EMP_DATA, isImporting As Boolean, selectFirstRow As Boolean)

        'set up grid to display results
        With grdResults
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .Rows.Clear()

            ' Picks the header for column 4 from _GETEMXByte11. L or R gives "External Ref", B
            ' gives "SSN/Ext Ref", and digits 1 to 9 or any other value give "SSN". The column is
            ' made visible in every case.
            Select Case _GETEMXByte11
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    .Columns.Item(4).HeaderText = "SSN"
                Case "L", "R"
                    .Columns.Item(4).HeaderText = "External Ref"
                Case "B"
                    .Columns.Item(4).HeaderText = "SSN/Ext Ref"
                Case Else
                    .Columns.Item(4).HeaderText = "SSN"
            End Select
            .Columns.Item(4).Visible = True

            ' Rows are created before any cell is written by index. pE must not be Nothing,
            ' because UBound would throw. An empty array gives RowCount 0.
            .RowCount = UBound(pE) + 1
            'Fill rows with data returned by search
            For r As Integer = LBound(pE) To UBound(pE)
                'Fill in the data
                .Item(0, r).Value = getDisplayNameForGrid(pE(r))
                ' Takes the first character of the gender's text, so a value whose text starts
                ' with U is shown as a dash. An empty gender text would make Substring throw.
                Dim Gender As String = (pE(r).Gender.ToString).Substring(0, 1)
                'signify unknown gender as a dash in the grid
                If Gender = "U" Then Gender = "-"
                .Item(5, r).Value = Gender
                ' Column 1 shows the H name parts as "Last, First Middle" and stays empty when the
                ' last name is blank. For example, parts L, F and an empty middle give "L, F "
                ' with a trailing space.
                If String.IsNullOrEmpty(Trim(pE(r).HLName)) Then
                    .Item(1, r).Value = Nothing
                Else
                    .Item(1, r).Value =
                        Trim(pE(r).HLName) & ", " & Trim(pE(r).HFName) &
                        Space(1) & Trim(pE(r).HMName)
                End If
                .Item(2, r).Value = Trim(pE(r).PName)
                .Item(3, r).Value = pE(r).District
                ' The cell Tag keeps the raw SSN, while the visible text comes from
                ' EnforceUserSecForGrid using both settings bytes, so the displayed value can
                ' differ from the stored one.
                .Item(4, r).Tag = pE(r).SSN
                .Item(4, r).Value = EnforceUserSecForGrid(pE(r), _GETEMXByte11, _GETEMXByte12)
                .Item(6, r).Value = pE(r).EmpType
                .Item(7, r).Value = pE(r).WorkLocation
                .Item(8, r).Value = pE(r).BargainingUnit
                .Item(9, r).Value = pE(r).ReportCode
                .Item(10, r).Value = pE(r).LeaveGroup
                ' A termination date is shown only when TermFlag is "Y" in either case. A missing
                ' flag or any other value leaves column 11 empty.
                If pE(r).TermFlag IsNot Nothing Then
                    If UCase(pE(r).TermFlag) = "Y" Then
                        .Item(11, r).Value = getMMDDYYYYDateFromDate(pE(r).TermDate)
                    Else
                        .Item(11, r).Value = Nothing
                    End If
                Else
                    .Item(11, r).Value = Nothing
                End If
                .Item(12, r).Value = GetTrimmedPhoneNumber(pE(r).WorkPhone.Number.ToString)
                ' The whole EMP_DATA record is stored on the row so later code can cast it back
                ' without another lookup.
                .Rows.Item(r).Tag = pE(r)
            Next

            ' The first row is selected only when the caller asks for it, which requires at least
            ' one result.
            If selectFirstRow = True Then .Rows.Item(0).Selected = True

        End With

        DisplayStatus("Search complete. " & (UBound(pE) + 1).ToString & " record(s) found.")

        ' The progress display closes once the rows are filled. Coloring then uses
        ' _DisplayedEmployees rather than pE. The grid index is reset and auto-navigation happens
        ' only when the first row was selected.
        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Me.ColorGridRows(_DisplayedEmployees)
        If selectFirstRow = True Then _GridIndex = 0
        If selectFirstRow = True Then Me.GoToRowNoAutoLoad(_GridIndex)
    End Sub

    ''' <summary>
    ''' Fills the grid exactly as ShowSearchResultsNoAutoLoad does, but always focuses the grid,
    ''' selects row 0 and moves there through GoToRow instead of GoToRowNoAutoLoad.
    ''' </summary>
    Private Sub ShowSearchResults(pE() As Employee.EMP_DATA, isImporting As Boolean)
        'set up grid to display results
        With grdResults
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .Rows.Clear()

            Select Case _GETEMXByte11
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    .Columns.Item(4).HeaderText = "SSN"
                Case "L", "R"
                    .Columns.Item(4).HeaderText = "External Ref"
                Case "B"
                    .Columns.Item(4).HeaderText = "SSN/Ext Ref"
                Case Else
                    .Columns.Item(4).HeaderText = "SSN"
            End Select
            .Columns.Item(4).Visible = True

            .RowCount = UBound(pE) + 1
            'Fill rows with data returned by search
            For r As Integer = LBound(pE) To UBound(pE)
                'Fill in the data
                .Item(0, r).Value = getDisplayNameForGrid(pE(r))
                Dim Gender As String = (pE(r).Gender.ToString).Substring(0, 1)
                'signify unknown gender as a dash in the grid
                If Gender = "U" Then Gender = "-"
                .Item(5, r).Value = Gender
                If String.IsNullOrEmpty(Trim(pE(r).HLName)) Then
                    .Item(1, r).Value = Nothing
                Else
                    .Item(1, r).Value =
                        Trim(pE(r).HLName) & ", " & Trim(pE(r).HFName) &
                        Space(1) & Trim(pE(r).HMName)
                End If
                .Item(2, r).Value = Trim(pE(r).PName)
                .Item(3, r).Value = pE(r).District
                .Item(4, r).Tag = pE(r).SSN
                .Item(4, r).Value = EnforceUserSecForGrid(pE(r), _GETEMXByte11, _GETEMXByte12)
                .Item(6, r).Value = pE(r).EmpType
                .Item(7, r).Value = pE(r).WorkLocation
                .Item(8, r).Value = pE(r).BargainingUnit
                .Item(9, r).Value = pE(r).ReportCode
                .Item(10, r).Value = pE(r).LeaveGroup
                If pE(r).TermFlag IsNot Nothing Then
                    If UCase(pE(r).TermFlag) = "Y" Then
                        .Item(11, r).Value = getMMDDYYYYDateFromDate(pE(r).TermDate)
                    Else
                        .Item(11, r).Value = Nothing
                    End If
                Else
                    .Item(11, r).Value = Nothing
                End If
                .Item(12, r).Value = GetTrimmedPhoneNumber(pE(r).WorkPhone.Number.ToString)
                .Rows.Item(r).Tag = pE(r)
            Next
            'select first returned row
            .Select()
            .Rows.Item(0).Selected = True
        End With

        DisplayStatus("Search complete. " & (UBound(pE) + 1).ToString & " record(s) found.")

        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Me.ColorGridRows(_DisplayedEmployees)
        _GridIndex = 0
        Me.GoToRow(_GridIndex)
    End Sub

#End Region


    ''' <summary>
    ''' A match means equal DI0SSNKey values between the candidate and a row's Tag record. Errors
    ''' inside the loop are passed over because of Resume Next.
    ''' </summary>
    Private Function IsEmployeeInGrid(emp As Employee.EMP_DATA) As Boolean
        On Error Resume Next
        With Me.grdResults
            If .Rows Is Nothing Then Return False
            If .Rows.Count < 1 Then Return False
            For Each rw As DataGridViewRow In .Rows
                Dim e As Employee.EMP_DATA = DirectCast(rw.Tag, Employee.EMP_DATA)
                If e.DI0SSNKey = emp.DI0SSNKey Then Return True
            Next
        End With
        ' Nothing converts to False for a Boolean, so reaching this line means no match was found.
        Return Nothing
    End Function

#End Region

#Region " * Working with Search Criteria and Setup Windows"

#Region " * Search"


    ''' <summary>
    ''' Ignores a negative index, an index past the last row, or a missing Rows collection. Rows
    ''' whose employee has an empty SSN skip the district check.
    ''' </summary>
    Private Sub GoToRowNoAutoLoad(rowindex As Integer)

        If (rowindex < 0) Then Exit Sub
        If (grdResults.Rows Is Nothing) Then Exit Sub
        If (rowindex >= grdResults.RowCount) Then Exit Sub
        Dim prevRow As Integer = -1
        If grdResults.CurrentRow IsNot Nothing Then prevRow = grdResults.CurrentRow.Index
        Dim e As Employee.EMP_DATA = DirectCast(grdResults.Rows(rowindex).Tag, Employee.EMP_DATA)
        If Not String.IsNullOrEmpty(e.SSN) Then
            ' When the target row's district is not allowed, the code walks to the nearest allowed
            ' row. From row 0 it searches forward, from the last row it searches backward, and
            ' otherwise it searches in the direction of travel relative to the current row. For
            ' example, if the current row is 4 and rows 3 and 2 are disallowed, a request for row
            ' 3 lands on row 1 if row 1 is allowed.
            If Not IsDistrictAllowed(e.District, True, True) Then
                If rowindex = 0 Then
                    'first index, prepare to set next higher index
                    While (rowindex < grdResults.RowCount - 1)
                        rowindex += 1
                        e = DirectCast(grdResults.Rows(rowindex).Tag, Employee.EMP_DATA)
                        If IsDistrictAllowed(e.District, True, True) Then
                            'we found first allowed row
                            Exit While
                        End If
                    End While
                ElseIf rowindex = grdResults.RowCount - 1 Then
                    'last index, prepare to set next lower index
                    While rowindex >= 1
                        rowindex -= 1
                        e = DirectCast(grdResults.Rows(rowindex).Tag, Employee.EMP_DATA)
                        If IsDistrictAllowed(e.District, True, True) Then
                            'we found first allowed row
                            Exit While
                        End If
                    End While
                ElseIf rowindex < prevRow Then
                    'previous row selected, set prev row
                    While rowindex >= 1
                        rowindex -= 1
                        e = DirectCast(grdResults.Rows(rowindex).Tag, Employee.EMP_DATA)
                        If IsDistrictAllowed(e.District, True, True) Then
                            'we found first allowed row
                            Exit While
                        End If
                    End While
                Else
                    'next row selected
                    While rowindex < grdResults.RowCount - 1
                        rowindex += 1
                        e = DirectCast(grdResults.Rows(rowindex).Tag, Employee.EMP_DATA)
                        If IsDistrictAllowed(e.District, True, True) Then
                            'first allowed row
                            Exit While
                        End If
                    End While
                End If
                ' The walk can end on a row that is still disallowed. In that case the grid does
                ' not move and only the status message is shown.
                If Not IsDistrictAllowed(e.District, True, True) Then
                    Me.DisplayStatus(STR_DISTNOACCESS)
                    Return
                End If
            End If
        End If
        ' _invokedByGridDoubleClick is True only while HandleGridRowDoubleClick runs, so the
        ' handler can tell this call apart from a real double click. Exceptions from moving or
        ' handling the row are swallowed.
        Try
            grdResults.GoToRow(rowindex)
            _invokedByGridDoubleClick = True
            Me.HandleGridRowDoubleClick(Me.grdResults, New EventArgs)
            _invokedByGridDoubleClick = False
        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

#Region " * Toolbar Control, cmdIcon Click and Shortcut Key Support"

#Region " * Handling cmdIcon Clicks and Shortcut Key Press"

#End Region


#End Region

#Region " * Working with Control Properties, Appearance and Placement"

#Region " * Configuration Loading Methods"


    ''' <summary>
    ''' The key strings must match those used in SaveSettings, or a saved layout will not be found
    ''' when it is loaded.
    ''' </summary>
    Private Sub ApplySettings()
        'On Load Calls
        SaveCustomSettings.LoadGridSettings(qgResults, True, True, True, "SrchqgResults")
        SaveCustomSettings.LoadGridSettings(grdResults, True, True, True, "SrchgrdResults")
    End Sub

#End Region

#Region " * Configuration Saving Methods"


    ''' <summary>
    ''' Stores both grid layouts under the same keys that ApplySettings reads back.
    ''' </summary>
    Private Sub SaveSettings()
        'On Exit Calls
        SaveCustomSettings.SaveGridSettings(qgResults, True, True, True, "SrchqgResults")
        SaveCustomSettings.SaveGridSettings(grdResults, True, True, True, "SrchgrdResults")
    End Sub

#End Region

#End Region

#Region " * Frame and Form Level Events"


#End Region

#Region " * Other"

#End Region

End Class
