' Drives employee lookup on the main form: it validates the search tab, builds a search spec, runs
' the search and shows the results, and keeps the Window menu listing open dataforms per employee.
' A recently viewed employees list is saved to the server as a string under the key
' "RECENTLYVIEWED" and restored at startup by round-tripping it through a temporary file in the
' manager's serialization folder. The restored list fills the recently viewed combo, followed by
' the user's employee lists. The flag _IsSearching is shared by the search paths and by
' GetAuthorizationHeaders, which waits on it while socket callbacks fill a table.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Partial Public Class frmMain
    Inherits Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator


    ''' <summary>
    ''' For each displayed dataform, finds the Window menu entry keyed "EMP." plus the employee's
    ''' SSN and adds a clickable item under its ".GOTO" child list. Each item's Tag holds the
    ''' dataform, which DataformActivateHandler reads back. Dataforms whose employee has no menu
    ''' entry are skipped. CurrentDataObject must be an Employee, or the cast throws.
    ''' </summary>
    Friend Sub RefreshSubMenus(ByVal displayedDataforms As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IDataForm))
        ' A null or empty dictionary leaves the menus as they are, so stale entries are not
        ' cleared in that case.
        If displayedDataforms Is Nothing OrElse displayedDataforms.Count = 0 Then
            Exit Sub
        End If
        ' Stays False until the first dataform with a matching menu entry is handled, so only that
        ' entry's list is cleared. Later dataforms append to whatever list they reach.
        Dim isFirst As Boolean = False
        For Each item In displayedDataforms
            Dim key = "EMP." + CType(item.Value.CurrentDataObject, Employee).SSN
            Dim tsmDataforms As ToolStripMenuItem = mnuWindow.DropDownItems(key)
            If tsmDataforms IsNot Nothing Then
                With tsmDataforms
                    Dim tsmDataformList As ToolStripMenuItem = .DropDownItems.Item(.Name + ".GOTO")
                    If Not isFirst Then
                        tsmDataformList.DropDownItems.Clear()
                    End If
                    Dim tsmDataform As ToolStripMenuItem = tsmDataformList.DropDownItems.Add(item.Value.Header)
                    tsmDataform.Name = tsmDataformList.Name + "." + item.Value.Header
                    tsmDataform.Tag = item.Value
                    ' Items are recreated after each Clear, so each new item gets one handler.
                    AddHandler tsmDataform.Click, AddressOf DataformActivateHandler
                End With
                'assumes that you can only open employra records once during a period
                ' after employra  history updates are disabled, the only way the sub can have
                'more than one item is historical employee dataforms
                isFirst = True
            End If

        Next
    End Sub

    Private Sub DataformActivateHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Relies on the Tag set in RefreshSubMenus holding an IDataForm.
        EmployeeLoader.ActivateDataForm(CType(CType(sender, ToolStripMenuItem).Tag, TELTANORSystem.TELTANORNetBase.IDataForm))
    End Sub
    Private Sub HandleGridRowDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The selection is shown first, then LoadMultipleDataformsIfApplicable runs, so it sees
        ' the employee just selected.
        ShowSelected(sender, e)
        LoadMultipleDataformsIfApplicable()
    End Sub


    ''' <summary>
    ''' Startup order: districts first, then the user's employee lists, then the recently viewed
    ''' manager. The manager's combo fill reads EmployeeList, so the list must be loaded before it.
    ''' </summary>
    Private Sub LoadMe()

        LoadDistrictDropdown()
        EmployeeList = Employee.GetEmployeeList(_MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserName)
        ' Only loads the saved manager once; later refreshes go through
        ' UpdateRecentlyViewedEmployeesManager.
        If _myRecentlyViewedEmployeesMgr Is Nothing Then
            LoadRecentlyViewedEmployeesManager()
        End If
    End Sub


    ''' <summary>
    ''' Fills cboDistricts with the distinct numbers of allowed districts and selects the user's
    ''' logon district. Either failure (no districts, or logon district missing) shows a message and
    ''' ends the application with End.
    ''' </summary>
    Private Sub LoadDistrictDropdown()
        Dim tempDistrict As String = Nothing
        Dim errMessage As New Text.StringBuilder

        With cboDistricts
            .Items.Clear()
            For Each item In modGlobal._DistrictsDictionary
                If IsDistrictAllowed(item.Key) Then
                    Dim district As TELTANORSystem.Databases.PERPAY.DISTRICT = item.Value
                    tempDistrict = district.No

                    ' Different dictionary entries can share a district number, so duplicates are
                    ' skipped.
                    If Not .Items.Contains(tempDistrict) Then
                        .Items.Add(tempDistrict)
                    End If
                End If
            Next

            If .Items.Count = 0 Then

                With errMessage
                    .AppendLine("Your system is not configured correctly to view employee data.")

                    .AppendLine()

                    .AppendLine("Specific cause: District masterfile couldn't be retrieved")

                End With
                MsgBox(errMessage.ToString, MsgBoxStyle.Critical, "Employee Maintenance")

                End

            End If

            ' A match leaves the sub through Exit Sub, so the check below runs only when no item
            ' equals UserDiNo.
            Dim index As Integer = -1

            For i = 0 To .Items.Count - 1
                ' The comparison is an exact string match, so "7" does not match an item "007".
                If CStr(.Items.Item(i)) = TELTANORClass.UserDiNo Then

                    .SelectedIndex = i
                    index = i
                    Exit Sub
                End If
            Next

            If index < 0 Then
                With errMessage
                    .AppendLine("Your system is not configured correctly to view employee data.")

                    .AppendLine()

                    .AppendLine("Specific cause: Logon district not found in masterfile records")

                End With

                MsgBox(errMessage.ToString, MsgBoxStyle.Critical, "Employee Maintenance")

                End

            End If
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds the recently viewed combo. Index 0 is a blank item, then the manager's recent
    ''' employees, then, if EmployeeList is loaded, a 60-dash separator and the user's employee
    ''' lists. Creates an empty manager when none exists, which is how the load paths fall back.
    ''' </summary>
    Private Sub UpdateRecentlyViewedEmployeesManager()
        If _myRecentlyViewedEmployeesMgr Is Nothing Then
            _myRecentlyViewedEmployeesMgr = New RecentlyViewedEmployeesManager

        End If
        ' The queue size is reapplied from settings on every refresh, so a settings change takes
        ' effect on the next rebuild.
        _myRecentlyViewedEmployeesMgr.SubQueueSize = SettingsNumberOfRecentlyViewedEmployees
        Dim Dict As Dictionary(Of String, Employee) = _myRecentlyViewedEmployeesMgr.GetSubQueueAsDictionary()


        ' Raised while the combo is cleared and refilled, so selection changes caused by the
        ' rebuild can be told apart by code that checks this flag. It is lowered again at the end
        ' of the sub.
        _ignoreRecentlyViewedEmployeeComboSelection = True
        With cmbRecentlyViewed1
            .Clear()
            'added blank since added to  vision control in design
            .AddItem("", "")

            For Each item In Dict

                .AddItem(getListName(item.Value), item.Value)
            Next
            If EmployeeList IsNot Nothing Then
                .AddItem(New String("-", 60), "")
                For Each item In EmployeeList
                    If Not String.IsNullOrEmpty(Trim(item.Description)) Then
                        ' Lists flagged IsNewFormat are only shown when the user's security allows
                        ' new-format lists.
                        If Not item.IsNewFormat OrElse USERSEC_GETEML.LoadNewFormatEmployeeLists Then
                            .AddItem(item.Description, item)
                        End If
                    End If
                Next
            End If
        End With


        ' After a grid double-click, the flag is lowered before the selection below, so that
        ' selection is not marked as ignorable.
        If _invokedByGridDoubleClick = True Then
            _ignoreRecentlyViewedEmployeeComboSelection = False
        End If

        With cmbRecentlyViewed1
            If .ListCount >= 1 Then
                ' this is to change the selected value from blank to the selected object when a search is invoked
                'from searchresultspanel
                If Me._Employees IsNot Nothing Then
                    ' Index 1 is the first entry after the blank: the most recent employee if the
                    ' queue has any, otherwise the separator line.
                    If .SelectedIndex <> 1 Then
                        .SelectedIndex = 1
                    End If
                ElseIf SelectedEmployee.SSN IsNot Nothing Then

                    If .SelectedIndex <> 1 Then
                        .SelectedIndex = 1
                    End If

                Else

                    .SelectedIndex = 0
                End If
            Else
                .SelectedIndex = 0

            End If
        End With


        _ignoreRecentlyViewedEmployeeComboSelection = False
    End Sub
    ''' <summary>
    ''' Fetches the saved string from the server and turns each character back into a byte. The
    ''' bytes are written to a temporary .rve file, File.Decrypt is applied, and
    ''' RecentlyViewedEmployeesManager.Deserialize is called before the file is deleted. Every exit
    ''' path calls UpdateRecentlyViewedEmployeesManager, except the one where the file cannot be
    ''' created.
    ''' </summary>
    Private Sub LoadRecentlyViewedEmployeesManager()
        Dim fs As System.IO.FileStream
        Dim Mysaved As String
        Dim path As String

        _mySLO = New SerializedObjectSaver(_MySocketProxy)
        Mysaved = _mySLO.RetrieveSerializedObject("RECENTLYVIEWED", SettingsRecentlyViewedEmployeesManagerSavedBytesCount)
        ' Nothing saved yet: an empty manager is created and the combo filled.
        If String.IsNullOrEmpty(Mysaved) Then

            UpdateRecentlyViewedEmployeesManager()
            Exit Sub
        End If

        ' The same path SaveRecentlyViewedEmployeesManager reads from, so both sides share this
        ' file name.
        path = RecentlyViewedEmployeesManager.SerializationFolder + "RecentlyViewedEmployeesManager.rve"

        Try
            ' FileMode.Create truncates any leftover file from an earlier run before writing.
            fs = New System.IO.FileStream(path, IO.FileMode.Create)
        Catch ex As Exception
            Exit Sub
        End Try


        Dim bytes() As Byte
        ' Each character goes back to the byte ByteArrayToString made it from (Chr on save, Asc here).
        bytes = Array.ConvertAll(Mysaved.ToCharArray, Function(c) CByte(Asc(c)))
        Try

            ' A failed write is ignored, so Deserialize may then see an empty or partial file.
            fs.Write(bytes, 0, bytes.Length)

        Catch ex As Exception

        End Try

        Try
            System.IO.File.Decrypt(path)
        Catch ex As Exception
        Finally
            fs.Close()
        End Try

        ' Called after the stream is closed in the Finally above, so the written bytes are on
        ' disk.
        _myRecentlyViewedEmployeesMgr = RecentlyViewedEmployeesManager.Deserialize()

        Try
            System.IO.File.Delete(path)
        Catch ex As Exception

        End Try

        ' Both branches call the same refresh; a Nothing result is replaced by a new empty manager
        ' inside it.
        If _myRecentlyViewedEmployeesMgr Is Nothing Then
            UpdateRecentlyViewedEmployeesManager()
            Exit Sub

        End If
        UpdateRecentlyViewedEmployeesManager()

    End Sub
    ''' <summary>
    ''' Mirror of LoadRecentlyViewedEmployeesManager. It detaches the StackUpdated handler,
    ''' serializes the manager to the shared .rve file and reads the bytes back. It converts them
    ''' with ByteArrayToString, deletes the file and stores the string on the server under
    ''' "RECENTLYVIEWED".
    ''' </summary>
    Private Sub SaveRecentlyViewedEmployeesManager()
        Dim fs As System.IO.FileStream
        Try
            ' A failed RemoveHandler is swallowed, so serialization still runs.
            RemoveHandler _myRecentlyViewedEmployeesMgr.StackUpdated, AddressOf _myRecentlyViewedEmployeesMgr_StackUpdated
        Catch ex As Exception

        End Try
        RecentlyViewedEmployeesManager.Serialize(_myRecentlyViewedEmployeesMgr)

        Dim ssave As String = Nothing
        Dim Path As String = RecentlyViewedEmployeesManager.SerializationFolder + "RecentlyViewedEmployeesManager.rve"
        Dim bytes() As Byte

        Try
            fs = New System.IO.FileStream(Path, IO.FileMode.Open, IO.FileAccess.Read)

        Catch ex As Exception
            ' If Serialize produced no file, nothing is sent to the server.
            Exit Sub
        End Try

        ' Sized to the file length, e.g. a 512-byte file gives indices 0 to 511.
        ReDim bytes(CInt(fs.Length - 1))
        fs.Read(bytes, 0, fs.Length)
        ' The raw bytes are kept in _SaveBytes as well as being converted for the server.
        _SaveBytes = bytes
        ssave = ByteArrayToString(bytes)

        Try
            fs.Close()
            System.IO.File.Delete(Path)

        Catch ex As Exception

        End Try
        Dim mySLO As SerializedObjectSaver
        mySLO = New SerializedObjectSaver(_MySocketProxy)

        mySLO.SaveSerializedObject("RECENTLYVIEWED", ssave)


    End Sub

    ''' <summary>
    ''' Builds an EMPLOYEE_SEARCH_SPEC from the tab index: 0 searches by SSN, 1 by external
    ''' reference, anything else by last name. All three use the selected district, the user's year
    ''' and the terminated checkbox. It runs the search, sorts the hits by name and either shows
    ''' them or reports that none were found.
    ''' </summary>
    Private Sub InvokeSearch(ByVal TabIndex As Integer)
        Dim EL_SS As Employee.EMPLOYEE_SEARCH_SPEC
        EL_SS = New Employee.EMPLOYEE_SEARCH_SPEC()

        If TabIndex = 0 Then

            EL_SS.District = cboDistricts.SelectedItem.ToString()
            EL_SS.FiscalYear = TELTANORClass.UserYear
            EL_SS.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            EL_SS.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            EL_SS.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            ' With the box checked, both active and terminated employees are searched; unchecked,
            ' only active ones.
            EL_SS.TermFlag = IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            EL_SS.Value = PadSSN(mskSSN.Text)

        ElseIf TabIndex = 1 Then
            EL_SS.District = cboDistricts.SelectedItem.ToString()

            EL_SS.FiscalYear = TELTANORClass.UserYear
            EL_SS.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
            EL_SS.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            EL_SS.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            EL_SS.TermFlag = IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)

            Dim sTemp As String
            ' Trims and left-pads to 6 characters before padExtRef, e.g. "42" becomes "    42".
            ' The padded value is written back into the textbox so the user sees what was
            ' searched.
            sTemp = Trim(txtExtRef.Text).PadLeft(6)
            EL_SS.Value = padExtRef(sTemp)
            txtExtRef.Text = EL_SS.Value


        Else
            EL_SS.District = cboDistricts.SelectedItem.ToString()
            EL_SS.FiscalYear = TELTANORClass.UserYear
            EL_SS.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            EL_SS.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            EL_SS.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            EL_SS.TermFlag = IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            ' Last names go out right-padded to 40 characters, e.g. "SMITH" plus 35 spaces.
            EL_SS.Value = txtName.Text.PadRight(40)

        End If
        ' Set for the duration of the server call so doSearch refuses to start a second search.
        ' Finally clears it even if Search throws.
        _IsSearching = True
        Try
            _Employees = Employee.Search(_MySocketProxy, EL_SS)
            If _Employees IsNot Nothing Then
                ' sort by employee name
                Array.Sort(_Employees, New Employee.EmployeeSorterByName())
            End If
        Finally
            _IsSearching = False
        End Try
        Try
            grdResults.Rows.Clear()
        Catch ex As Exception

        End Try

        If _Employees IsNot Nothing Then
            Application.DoEvents()

            ShowProgress(ApplicationFriendlyName, "Received records. Preparing to display..", 86, True)
            _mainForm.DisplayStatus("Preparing SearchResults Panel..")

            ShowSearchResults(_Employees)
            ' Row 0 is selected before ShowSelected, which receives no sender and works from the
            ' current selection.
            grdResults(0, 0).OwningRow.Selected = True

            UpdateEmployeePool(_Employees)
            ShowSelected(Nothing, New EventArgs)


            tsbSelect.Enabled = True
            tsmSelectHighlighted.Enabled = True


        Else

            Try
                CloseProgress()
            Catch ex As Exception

            End Try
            MsgBox("No employees matching the specification were found", MsgBoxStyle.Exclamation, Nothing)
            ' -1 marks that no grid row is current after an empty search.
            _GridIndex = -1
            _mainForm.DisplayStatus("No records found")

            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' The menu command reuses the double-click path, so selecting from the menu and
    ''' double-clicking behave the same.
    ''' </summary>
    Private Sub tsmSelectHighlighted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectHighlighted.Click

        HandleGridRowDoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' Checks that the active tab's search box and the district are filled. It marks the offending
    ''' control through ErrorProvider1 and returns False at the first problem. Errors are cleared
    ''' only when everything passes.
    ''' </summary>
    Private Function ValidateSearchSpec() As Boolean

        If tabSearch.SelectedIndex = 1 Then
            Dim message As String = Nothing

            ' In Visual Basic, comparing a string to Nothing treats Nothing as "", so
            ' whitespace-only input also fails here.
            If Trim(txtExtRef.Text) = Nothing Then

                message = "Please type an External reference number to search"
                ErrorProvider1.SetError(txtExtRef, message)
                Return False


            End If

        ElseIf tabSearch.SelectedIndex = 2 Then
            If Trim(txtName.Text) = Nothing Then
                Dim message As String = Nothing
                message = "Please type a name to search"
                ErrorProvider1.SetError(txtName, message)
                Return False

            End If
        ElseIf tabSearch.SelectedIndex = 0 Then

            Dim message As String = Nothing
            ' Switching to ExcludePromptAndLiterals makes Text return only the typed digits, so an
            ' untouched mask reads as empty.
            mskSSN.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
            If Trim(mskSSN.Text) = Nothing Then

                message = "Please type a SSN to search"
                ErrorProvider1.SetError(mskSSN, message)
                Return False


            End If
        End If

        If Trim(cboDistricts.Text) = Nothing Then
            Dim message As String = Nothing
            message = "Please select a district from the dropdown list"
            ErrorProvider1.SetError(cboDistricts, message)
            Return False


        End If

        ErrorProvider1.Clear()
        Return True

    End Function
    ''' <summary>
    ''' Entry point for a search. It does nothing while a search is running or when validation
    ''' fails. Then it shows progress at 26 and calls InvokeSearch with the index matching the
    ''' active tab: 0 for SSN, 2 for last name, 1 for external reference.
    ''' </summary>
    Private Sub doSearch()
        If _IsSearching OrElse Not ValidateSearchSpec() Then
            Exit Sub
        End If


        If tabSearch.SelectedIndex = 0 Then
            ' search by SSN

            mskSSN.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
            ' With the mask format already set during validation, this repeats the empty check on
            ' the raw digits.
            If mskSSN.Text = Nothing Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical, Nothing)
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
                mskSSN.Clear()
                mskSSN.Focus()
                mskSSN.SelectAll()

                Exit Sub
            End If
            Application.DoEvents()
            DisplayStatus("Invoking search by SSN")
            ShowProgress(ApplicationFriendlyName, "Invoking search by SSN", 26, True)
            InvokeSearch(0)

        ElseIf tabSearch.SelectedIndex = 2 Then
            ' search by last name
            If txtName.Text = Nothing Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical, Nothing)
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
                txtName.Clear()
                txtName.Focus()
                txtName.SelectAll()

                Exit Sub
            End If
            Application.DoEvents()
            DisplayStatus("Invoking search by Last Name")
            ShowProgress(ApplicationFriendlyName, "Invoking search by Last Name", 26, True)
            InvokeSearch(2)

        Else
            If txtExtRef.Text = Nothing Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical, Nothing)
                Try
                    CloseProgress()
                Catch ex As Exception

                End Try
                txtExtRef.Clear()
                txtExtRef.Focus()
                txtExtRef.SelectAll()

                Exit Sub
            End If
            Application.DoEvents()
            DisplayStatus("Invoking search by External Reference Number")
            ShowProgress(ApplicationFriendlyName, "Invoking search by External Reference #", 26, True)
            InvokeSearch(1)

        End If


    End Sub
    ''' <summary>
    ''' Requests authorization headers from the server and blocks, while pumping messages, until the
    ''' search and processing flags drop. It returns holdTable, which starts as an empty copy of
    ''' dtAuthorizationHeaders' columns and is filled through the ProcessAuthorizationHeaders
    ''' handler.
    ''' </summary>
    Public Function GetAuthorizationHeaders(Optional ByVal District As String = "", Optional ByVal strYear As String = "", Optional ByVal strAuthCodeFrom As String = "", Optional ByVal strAuthCodeTo As String = "", Optional ByVal strEmpID As String = "", Optional ByVal strSSN As String = "", Optional ByVal strLocation As String = "", Optional ByVal strReason As String = "", Optional ByVal strStatus As String = "") As DataTable
        Dim strdistYear As String = ""
        Me.Cursor = Cursors.WaitCursor
        'Start Record Caching...

        holdTable = dtAuthorizationHeaders.Clone

        Try
            holdTable.Rows.Clear()
        Catch ex As Exception

        End Try


        ' The district is zero-padded to 3 characters, e.g. "7" becomes "007"; an explicit
        ' District overrides the user's own.
        strdistYear = TELTANORClass.UserDiNo.PadLeft(3, "0")

        If District <> "" Then
            strdistYear = District.PadLeft(3, "0")
        End If

        If strYear = "" Then
            strdistYear = strdistYear + getFullYear(TELTANORClass.UserYear)
        Else
            strdistYear = strdistYear + getFullYear(strYear)
        End If

        ' Fixed-width request after district and year: auth code from and to (20 each), employee
        ' id (9), SSN (9), location (16), reason (16) and status (1), 91 characters in all. Longer
        ' inputs are not cut, so they shift every later field.
        strdistYear = strdistYear + strAuthCodeFrom.PadRight(20, Chr(32)) + strAuthCodeTo.PadRight(20, Chr(32)) + strEmpID.PadRight(9, Chr(32)) + strSSN.PadRight(9, Chr(32)) + strLocation.PadRight(16, Chr(32)) + strReason.PadRight(16, Chr(32)) + strStatus.PadRight(1, Chr(32))

        ' Records are cached before the command is sent, so replies arriving during the wait loops
        ' are kept.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()

        _IsSearching = True

        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationHeaders
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationHeaders
        ' Removed then added so repeated calls leave a single timeout handler.
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        ' Start Task
        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")

        ' The command goes out with the padded district, year and filter string as its data.
        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "01", "00", "Y", strdistYear))

        ' The message pump lets socket callbacks run on the UI thread. The method returns only
        ' after _IsSearching and then _IsProcessing become False.
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        Me.Cursor = Cursors.Default
        Return holdTable
    End Function


End Class
