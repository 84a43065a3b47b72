Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Forms
Imports TELTANORSystem.TELTANORNetBase
Imports NoDollar = TELTANORSystem.XrefMgr.NoDollar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator

    'Global program settings


#Region "Remote Navigation"
    ' Usage: These methods are not called here but are accessible from any screen 
    '          screens can hook buttons to call them to invoke remote navigation
    '          HR screens have previous / next etc on toolbar instead 

    Friend Function GetFirstRecord() As String
        ' The flag is True only while the move and read run, and is cleared even when both fail.
        _RemoteNav = True
        Try
            qgResults.MoveToFirstRow()
        Catch
        End Try
        Try
            ' Column 1 supplies the ID. A failed move, or an empty or unreadable cell, returns the
            ' previous _SelectionID unchanged.
            If qgResults.CurrentRow.Cells(1).Value.ToString <> "" Then
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            End If
        Catch
        End Try
        _RemoteNav = False
        Return _SelectionID
    End Function

    Friend Function GetLastRecord() As String
        _RemoteNav = True
        Try
            qgResults.MoveToLastRow()
        Catch
        End Try
        Try
            If qgResults.CurrentRow.Cells(1).Value.ToString <> "" Then
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            End If
        Catch
        End Try
        _RemoteNav = False
        Return _SelectionID
    End Function

    Friend Function GetNextRecord() As String
        _RemoteNav = True
        Try
            qgResults.MoveToNextRow()
        Catch
        End Try
        Try
            If qgResults.CurrentRow.Cells(1).Value.ToString <> "" Then
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            End If
        Catch
        End Try
        _RemoteNav = False
        Return _SelectionID
    End Function

    Friend Function GetPrevRecord() As String
        _RemoteNav = True
        Try
            qgResults.MoveToPreviousRow()
        Catch
        End Try
        Try
            If qgResults.CurrentRow.Cells(1).Value.ToString <> "" Then
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            End If
        Catch
        End Try
        _RemoteNav = False
        Return _SelectionID
    End Function

#End Region

    Protected Friend Sub DataFormClosed(ByVal FormType As String)
        ' The mode is reset before the toolbar refresh so the refresh reflects Lookup.
        _MainMode = modGlobal.Program_Modes.Lookup
        tslMode.Text = " "

        ' assume all forms closing from main screen are terminating
        FormHolding(False)
        SetMode_ToolBarandStatus()

    End Sub

    Protected Friend Sub DisplayStatus(ByVal message As String)
        Try
            tslStatus.Text = message
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.ToString)
        Finally
        End Try
    End Sub



#Region "Refactoring Utility Code"

    Private Sub GridPoke()
        On Error Resume Next
        On Error GoTo 0
    End Sub

    Private Sub DisplayGridWidths()

        Dim sMessage As String = ""
        Dim i As Integer
        ' This starts at 1, so column 0 is left out of the listing.
        For i = 1 To qgResults.Columns.Count - 1
            Try

                sMessage = sMessage + qgResults.Columns(i).Name.ToString & " = " & qgResults.Columns(i).Width.ToString & vbCrLf

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Next
        MsgBox(sMessage)
    End Sub

#End Region


    Private Sub treeMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim tnNode As TreeNode
        tnNode = CType(sender, TreeView).SelectedNode
        ' Passing Nothing clears the status text.
        DisplayStatus(Nothing)
        ' Selecting a node that is not a LinkNode leaves _selectNode at its last value.
        Dim link As LinkNode = TryCast(tnNode, LinkNode)
        If link IsNot Nothing Then
            _selectNode = Trim(link.MasterFileID)
        End If
    End Sub

    ''' <summary>
    ''' Builds the treeview from the supported LinkNodes, grouped by their Groups/Categories
    ''' </summary>
    ''' <param name="linkNodes"></param>
    ''' <param name="showIcons"></param>
    ''' <remarks></remarks>
    Private Sub SetupTree(ByVal linkNodes() As LinkNode, ByVal showIcons As Boolean)
        ' This reads and overwrites the shared _LinkNodes. A later call filters the already
        ' filtered set, so nodes dropped once never return. If nothing passes, it becomes Nothing
        ' and the tree stays empty.
        _LinkNodes = getAllSupportedLinkNodes()
        Dim p As TreeNode = Nothing
        treeMain.Nodes.Clear()
        If _LinkNodes IsNot Nothing Then
            ' First, filter out the group nodes from the normal nodes by category level
            Dim onlyCat_1 As New ArrayList
            Dim onlyCat_2 As New ArrayList
            Dim onlyCat_3 As New ArrayList
            Dim TV As TreeView = treeMain
            For Each ln As LinkNode In _LinkNodes
                ' Only enabled nodes are kept. A node with Category_3 set but Category_2 blank
                ' still counts as level 3.
                If Trim(ln.Category_2).Length = 0 AndAlso Trim(ln.Category_3).Length = 0 Then
                    'Category 2 is exclusive, so if a row does not have Category_2 value THEN it should be placed here, and meet the following conditions.
                    If ln.Enabled Then onlyCat_1.Add(ln)
                ElseIf Trim(ln.Category_3).Length = 0 Then
                    ' Category 3 is exclusive, if it does not contain Category 3 value then place it here and meet the following conditions.
                    If ln.Enabled Then onlyCat_2.Add(ln)
                Else
                    ' Otherwise this is a category 3 level, meeting the following conditions.
                    If ln.Enabled Then onlyCat_3.Add(ln)
                End If
            Next
            ' Now we add from the highest level down the tree.
            ' Level 1 group nodes
            For Each ln As LinkNode In onlyCat_1
                ' Parents must be in the tree before children, because getGroupLinkNodeFromID only
                ' searches nodes already added. A node whose group is not found yet is dropped
                ' without notice, so these six passes must keep this order.
                If ln.RecordType = "G" Then TV.Nodes.Add(ln)
            Next
            For Each ln As LinkNode In onlyCat_1
                If ln.RecordType = "F" Then
                    p = getGroupLinkNodeFromID(treeMain, ln.Category_1)
                    If p IsNot Nothing Then p.Nodes.Add(ln)
                End If
            Next

            ' A level-2 group hangs under the level-1 group named by its Category_1. A level-3
            ' group hangs under its Category_2, and each form hangs under its deepest category.
            For Each ln As LinkNode In onlyCat_2
                If ln.RecordType = "G" Then
                    p = getGroupLinkNodeFromID(treeMain, ln.Category_1)
                    If p IsNot Nothing Then p.Nodes.Add(ln)
                End If
            Next

            For Each ln As LinkNode In onlyCat_2
                If ln.RecordType = "F" Then
                    p = getGroupLinkNodeFromID(treeMain, ln.Category_2)
                    If p IsNot Nothing Then p.Nodes.Add(ln)
                End If
            Next

            For Each ln As LinkNode In onlyCat_3
                If ln.RecordType = "G" Then
                    p = getGroupLinkNodeFromID(treeMain, ln.Category_2)
                    If p IsNot Nothing Then p.Nodes.Add(ln)
                End If
            Next
            For Each ln As LinkNode In onlyCat_3
                If ln.RecordType = "F" Then
                    p = getGroupLinkNodeFromID(treeMain, ln.Category_3)
                    If p IsNot Nothing Then p.Nodes.Add(ln)
                End If
            Next
            TV = Nothing
            Try
                treeMain.ExpandAll()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Function getAllSupportedLinkNodes() As LinkNode()
        Dim returnValue() As LinkNode = Nothing
        Dim idx As Integer = 0
        If _LinkNodes IsNot Nothing Then
            For Each n As LinkNode In _LinkNodes
                ' Group rows are kept even when the display check rejects them. SCS500 is kept
                ' only when GenerateCodeSecurity is not "0".
                If LinkNode.ShouldLinkNodeBeDisplayed(n) OrElse n.RecordType = "G" Then
                    ' Note: SCS500 should not be part of the tree unless the User is an admin. In that case we should create a new 
                    ' user level for SCS500 and check that setting independantly.
                    If Trim(n.ModuleOrTaskName) <> "SCS500" OrElse USERSEC_SCS500.GenerateCodeSecurity <> "0" Then
                        ' The array grows by one per kept node. The result is Nothing when no node
                        ' is kept.
                        ReDim Preserve returnValue(idx)
                        returnValue(idx) = n
                        idx += 1
                    End If
                End If
            Next
        End If
        Return returnValue
    End Function

    Private Function getGroupLinkNodeFromID(ByVal TV As System.Windows.Forms.TreeView, ByVal id As String) As LinkNode
        ' The whole tree is walked again on every lookup, once per inserted node.
        Dim allNodes As ArrayList = GetAllNodes(TV)
        Dim ln As LinkNode = Nothing
        Dim retVal As LinkNode = Nothing
        Dim groupID As String = Nothing
        For Each n As TreeNode In allNodes
            ' This is an exact type test, so nodes of a type derived from LinkNode are never
            ' matched as groups.
            If n.GetType() Is GetType(LinkNode) Then
                ln = n
                If ln.RecordType = "G" Then
                    ' id is the Grouping key. Only compare GROUP (["G" record type])
                    ' For those matching the Category ID we are looking for(id) see if it is a match
                    If Trim(ln.Category_3).Length = 0 Then
                        If Trim(ln.Category_2).Length = 0 Then
                            groupID = ln.Category_1
                        Else
                            groupID = ln.Category_2
                        End If
                    Else
                        groupID = ln.Category_3
                    End If
                    If groupID = id Then
                        retVal = ln
                        Exit For
                    End If
                End If
            End If
        Next
        Return retVal
    End Function

    Private Function GetAllNodes(ByVal TV As TreeView) As ArrayList
        Dim allNodes As New ArrayList
        Dim n As TreeNode
        For Each n In TV.Nodes
            allNodes.Add(n)
            ' AddRange copies the shared collection before the next root's call resets it. Holding
            ' the returned reference past that point would see it replaced.
            allNodes.AddRange(getAllSubNodes(n, True))
        Next

        Return allNodes
    End Function

    Private Function getAllSubNodes(ByVal n As System.Windows.Forms.TreeNode, Optional ByVal reset As Boolean = False) As ICollection
        Static allSubNodes As New Collection
        ' The collection is Static, so every recursive call appends to the same instance. Only the
        ' top-level call from GetAllNodes passes reset, and the recursive call below leaves it
        ' False. Each call from GetAllNodes therefore starts empty and returns every descendant in
        ' depth-first order.
        If reset Then
            allSubNodes = New Collection()
        End If
        Dim subNode As TreeNode
        For Each subNode In n.Nodes
            ' Grab this subnode
            allSubNodes.Add(subNode, , , )

            ' Grab all child sub nodes
            getAllSubNodes(subNode)

        Next

        Return allSubNodes
    End Function


#Region " Secondary Windows and Encapsulating Screens "

    Private Sub EnforceGlobalSecurity()
        ' Rev 2.12

        tsbAddFrom.Enabled = SystemSecurityManager.IsApplicationWritable()
        ' The toolbar button and its menu item follow the same write check, so both must be
        ' changed together.
        tsmAddFrom.Enabled = SystemSecurityManager.IsApplicationWritable()
        tsbAddNew.Enabled = SystemSecurityManager.IsApplicationWritable()
        tsmAddNew.Enabled = SystemSecurityManager.IsApplicationWritable()

    End Sub

#End Region

#Region "Menu and Toolbar strip item Properties and Fields"

    Public Property Messageque() As String
        Get
            Return _messageque
        End Get
        Set(ByVal Value As String)
            _messageque = Value
        End Set
    End Property

    Public Property EmployeeList() As Employee.EMPLOYEE_LIST()
        Get
            Return _EmployeeList
        End Get
        Set(ByVal Value As Employee.EMPLOYEE_LIST())
            _EmployeeList = Value
        End Set
    End Property

    Private Sub picDeleteRecentlyViewedList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDeleteRecentlyViewedList.Click
        Try
            If RecentlyViewedEmployeesListMgr Is Nothing Then Return
            If RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees Is Nothing Then Return
            ' With no manager, or an empty list, there is nothing to clear and the click does
            ' nothing.
            If RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees.Count <= 0 Then Return
            RecentlyViewedEmployeesListMgr.ClearEmployee()
            UpdateRecentlyViewedEmployeesManager()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub picAddListToGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAddListToGrid.Click
        Try
            If RecentlyViewedEmployeesListMgr Is Nothing Then Return
            If RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees Is Nothing Then Return
            If RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees.Count <= 0 Then Return
            ' This uses the shared default instance of the dialog, so selections come from its
            ' most recent run.
            Dim copyDialog As dlgCopyEmployeesFromListToGrid = My.Forms.dlgCopyEmployeesFromListToGrid
            copyDialog.LaunchEmployeeSelector(sender, e, RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees.ToArray)
            ' The dialog's SelectedAddToGrid choice decides whether rows are appended or the grid
            ' is replaced.
            DisplayImportedEmployees(sender, e, copyDialog.SelectedEmployees, copyDialog.SelectedAddToGrid)
            copyDialog = Nothing
            CloseProgress()
        Catch ex As Exception
            Try
                CloseProgress()
            Catch
            End Try
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

#Region "Import Employee To Grid related functions"

    ' Common Code for importing records
    Friend Sub DisplayImportedEmployees(ByVal sender As Object, ByVal e As EventArgs, ByVal emps() As Employee.EMP_DATA, ByVal addCumulative As Boolean)
        ' We must detect if they SELECTED the last employee in the list (or whether the list will grow to this employee who was RETURNED from the jobaid before we determine which selection is ideal.
        ' If the selected employee will CHANGE after the screen is loaded it is best to just let the same employee be highlighted no matter what, and selected upon returning to tab level
        ' this tend to happen when a new employee is added to a list WITHOUT A TERMINAL WINDOW CLOSING WITH A Return employee (and also not selecting the primary employee)
        _IsSearching = True
        Dim originalCount As Integer = 0
        Dim os As Employee = Nothing
        If Not emps Is Nothing Then
            originalCount = emps.Length
            ' The first passed employee is the one reselected after a cumulative import.
            ' originalCount counts what was passed in, not what the grid holds.
            os = Employee.FromStructure(emps(0))
        End If
        Dim addedEmployees() As Employee.EMP_DATA = Nothing
        If addCumulative Then
            addedEmployees = GetNewEmployees(emps)
            If Not addedEmployees Is Nothing Then
                If _Employees IsNot Nothing Then
                    Dim origCount As Integer = _Employees.Length
                    ' For example, with 4 rows and 2 added, the upper bound becomes 5 and the copy
                    ' fills indexes 4 and 5. Existing entries keep their positions.
                    ReDim Preserve _Employees(origCount + addedEmployees.Length - 1)
                    Array.Copy(addedEmployees, 0, _Employees, origCount, addedEmployees.Length)
                Else
                    _Employees = addedEmployees
                End If
            End If
        Else
            _Employees = emps
        End If
        ' Skip the Sort when adding cumulative records that are all already displayed, so no record is given a different index.
        If _Employees IsNot Nothing Then
            ' The sort is skipped only when a cumulative import added nothing, so existing rows
            ' keep their indexes for reselection.
            If Not addCumulative OrElse addedEmployees IsNot Nothing Then
                Array.Sort(_Employees, New Employee.EmployeeSorterByName)
            End If
        End If
        _IsSearching = False
        If Not _Employees Is Nothing Then
            If addCumulative AndAlso addedEmployees Is Nothing Then
                ' originalCount is 0 only when emps was Nothing, which means nothing was passed at
                ' all.
                If originalCount = 0 Then
                    MsgBox("No employees imported", MsgBoxStyle.Exclamation)
                    _mainForm.DisplayStatus("No employees imported")
                Else
                    If Not os Is Nothing Then
                        If SelectRetrievedEmployee Then
                            Dim idx As Integer = getGridRowForEmployee(os)
                            If idx >= 0 Then GoToRow(idx)
                        End If
                    End If

                    _mainForm.DisplayStatus("Import complete. " & originalCount.ToString & " record(s) imported are already displayed.")
                End If
            Else
                Try
                    grdResults.Rows.Clear()
                Catch ex As Exception
                End Try
                ' This lets the cleared grid and status repaint before the grid is refilled.
                Application.DoEvents()
                _mainForm.DisplayStatus("Preparing SearchResults Panel..")

                ShowSearchResults(_Employees, True)
                If addCumulative Then
                    ' Here addedEmployees is never Nothing, because the Nothing case with
                    ' addCumulative took the branch above. For example, with 5 passed and 3 new
                    ' the status reads "3 new record(s) imported". With all 5 new it reads "5
                    ' record(s) imported".
                    If originalCount - addedEmployees.Length > 0 Then
                        _mainForm.DisplayStatus("Import complete. " & addedEmployees.Length.ToString & " new record(s) imported.")
                    Else
                        _mainForm.DisplayStatus("Import complete. " & addedEmployees.Length.ToString & " record(s) imported.")
                    End If
                End If
                ' resort the grid results
                Try
                    grdResults.SortByColumn(0, SortOrder.None)
                Catch ex As Exception

                End Try
                If addCumulative AndAlso SelectRetrievedEmployee Then
                    Dim idx As Integer = getGridRowForEmployee(os)
                    If idx >= 0 Then GoToRow(idx)
                Else
                    ' Without reselection, the first row is selected. This needs at least one row
                    ' in the grid.
                    grdResults.Item(0, 0).OwningRow.Selected = True
                End If
                UpdateEmployeePool(_Employees) ' - moved here so that update occurs once in other screens
                ShowSelected(Nothing, New EventArgs)
                ' Rev 2.8
                tsbSelect.Enabled = True
                tsmSelectHighlighted.Enabled = True
            End If
        Else
            Try
                grdResults.Rows.Clear()
            Catch ex As Exception

            End Try
            Try
                CloseProgress()
            Catch ex As Exception

            End Try
            MsgBox("No employees imported", MsgBoxStyle.Exclamation)

            ' -1 marks no current row. ImportEmployee checks this before moving the selection.
            _GridIndex = -1
            _mainForm.DisplayStatus("No employees imported")
            UpdateEmployeePool(_Employees)
            ' Rev 2.8
            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False
        End If
    End Sub

    Public Sub ImportEmployee(ByVal sender As Object, ByVal e As EventArgs, ByVal emp As Employee)
        If emp Is Nothing Then Return
        ' Store the search result in an array of employees
        Dim newemp(0) As Employee.EMP_DATA
        newemp(0) = Employee.ToStructure(emp)

        Dim addedEmployees() As Employee.EMP_DATA = Nothing
        addedEmployees = GetNewEmployees(newemp)
        If Not addedEmployees Is Nothing Then
            If _Employees IsNot Nothing Then
                Dim origCount As Integer = _Employees.Length
                ReDim Preserve _Employees(origCount + addedEmployees.Length - 1)
                Array.Copy(addedEmployees, 0, _Employees, origCount, addedEmployees.Length)
            Else
                _Employees = addedEmployees
            End If
        End If

        If _Employees IsNot Nothing Then
            ' New Records added should not require sorting because they will be added to the end of the list.
            If addedEmployees Is Nothing Then
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
            Else
                Try
                    grdResults.Rows.Clear()
                Catch ex As Exception
                End Try
                ' This is set before the grid reload and is left set afterwards.
                _donotProcessLoadOfMultipleDataforms = True
                ShowSearchResultsNoAutoLoad(_Employees, False, True)
                ' The unsorted append puts the new employee in the last row. The selection moves
                ' there only if a row was already selected.
                If _GridIndex >= 0 Then
                    _GridIndex = grdResults.Rows.Count - 1
                    GoToRowNoAutoLoad(_GridIndex)
                End If
                ' The pool is updated after the grid reload, so the grid check in GetNewEmployees
                ' counts this employee from now on.
                EmployeeLoader.AddEmployeeArrayToPool(New Employee() {emp})
                ShowSelected(Nothing, New EventArgs)
                ' Rev 2.8
                tsbSelect.Enabled = True
                tsmSelectHighlighted.Enabled = True
            End If
        End If
    End Sub


    Private Function GetNewEmployees(ByVal emps() As Employee.EMP_DATA) As Employee.EMP_DATA()
        If emps Is Nothing Then Return Nothing
        ' With no pool, or an empty one, every passed employee counts as new and the grid is not
        ' checked. The result is Nothing when all are already present, and callers read Nothing as
        ' "nothing new".
        If EmployeeLoader.EmployeePool Is Nothing Then Return emps
        If EmployeeLoader.EmployeePool.Count < 1 Then Return emps
        ' Keep only the employees that are not already in the grid.
        Dim newEmps() As Employee.EMP_DATA = Nothing
        Dim idx As Integer = 0
        For Each emp As Employee.EMP_DATA In emps
            If Not IsEmployeeInGrid(emp) Then
                ReDim Preserve newEmps(idx)
                newEmps(idx) = emp
                idx += 1
            End If
        Next
        Return newEmps
    End Function

#End Region


End Class
