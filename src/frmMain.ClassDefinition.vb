' Holds the state and event handling of the main employee form: fields that track the current grid
' row, the search, processing and mode flags, toolbar buttons that move through grdResults by way
' of GoToRow, and keyboard handling for F1 help and Ctrl+Enter. An employee-list search fetches
' employees through the socket proxy, fills the grid, selects the first row and updates the
' employee pool. Shared routines exchange teacher absence types with the server through
' DataprocessorX. Saving packs DataTable rows into fixed-size record strings, splits them into
' chunks and sends them under status codes 01, 02 and 03, then waits for a callback that sets
' shared flags. Retrieving passes a table through a shared field that a record callback fills.
#Region "Imports"
Imports TELTANORSystem.Queues
Imports System.Diagnostics.Process
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.Databases.CAMS
Imports TELTANORSystem.Databases.PAF
Imports TELTANORSystem.Databases.FINANCE
Imports System.Environment

#End Region

Partial Public Class frmMain  'NOT global only to module
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator

#Region "Class Definition"


    Private _UserClickedOnCheckBox As Boolean = False
    Private _UserRightClicked As Boolean = False
    Private _UserExpandingSpeedLinks As Boolean = False
    ''' <summary>
    ''' Starts at None; the current data-form mode is held here for the form's handlers.
    ''' </summary>
    Private _CurrDataFormMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.None
    Private _EmpColorMode As ColorMode = ColorMode.WindowsColors
    Dim ssncalled As Boolean = False

    ''' <summary>
    ''' Sets the forced-termination flag before Close so that it is already true while the form
    ''' closes, then closes the form, exits the message loop and ends the process with End.
    ''' </summary>
    Public Sub TerminateApplication(ByVal sender As Object, ByVal reason As String) Implements TELTANORSystem.TELTANORNetBase.ITerminator.TerminateApplication
        _IsForcedTermination = True
        Me.Close()
        Application.Exit()
        End
    End Sub
    Public Property reademployeebyname As STT_D_ASSIGNMENT
    Public Property reademployeebylookup As EMP_DATA
    Public ReadOnly Property SelectRetrievedEmployee As Boolean
        Get
            Return SettingsSelectRetrievedEmployee
        End Get
    End Property
    Public ReadOnly Property IsCumulativeSearchMode As Boolean
        Get
            Dim bCumulative As Boolean
            Return bCumulative
        End Get
    End Property

    ''' <summary>
    ''' Read-only access to the recently viewed employees manager; the backing field is declared
    ''' WithEvents, so this form also handles the manager's events.
    ''' </summary>
    Friend ReadOnly Property RecentlyViewedEmployeesListMgr As RecentlyViewedEmployeesManager
        Get
            Return _myRecentlyViewedEmployeesMgr
        End Get
    End Property

    'Name: SelectedEmployee
    '   Abstraction for changing the employee currently displayed or edited in the form.
    'Parameters:
    '   NEW Value (Get) - delegates to _SelectedEmployee
    '   NEW Value (Set) - updates _SelectedEmployee with the employee struct
    'Returns:
    '   returns the current _selectedEmployee
    '
    'Date            Change
    '10/17/03        corrected some docmentation
    '
    Friend Property SelectedEmployee() As EMP_DATA
        Get
            Return _SelectedEmployee
        End Get
        Private Set(ByVal Value As EMP_DATA)
            _SelectedEmployee = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter is Private, so only frmMain itself can replace the selected maintenance row.
    ''' </summary>
    Friend Property SelectedEmpMaint() As DataRow
        Get
            Return _SelectedEmpMaint
        End Get
        Private Set(ByVal Value As DataRow)
            _SelectedEmpMaint = Value
        End Set
    End Property

    ''' <summary>
    ''' Index of the grid row the navigation buttons act on; it is kept in step by
    ''' grdResults_RowEnter and set to -1 when a search finds nothing, which disables all four
    ''' navigation buttons.
    ''' </summary>
    Dim _GridIndex As Integer = 0

    ''' <summary>
    ''' True only while InvokeEmployeeListSearch is waiting on GetEmployeesInList.
    ''' </summary>
    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False

    Private _ReadyToProcessData As Boolean = False 'Boolean for determining whether or not to stop the processing of UsersRequestEvent and Month Changed Events

    Private _Force_TextChange As Boolean = False

    '-------------------------------------
    '  What is the main program mode now.
    '-------------------------------------
    Private _MainMode As Program_Modes = Program_Modes.Lookup

    ''' <summary>
    ''' Starts False, so no selection counts as valid until the code marks one as valid.
    ''' </summary>
    Private _ValidSelection As Boolean = False

    ''' <summary>
    ''' Created together with the form, so one node-data form instance belongs to each frmMain.
    ''' </summary>
    Private _NodeForm As New frmNodeData      'frmNode Data

    Public Sub New()
        InitializeComponent()
        ' KeyPreview lets frmMain_KeyDown see keys before the focused control does; F1 help and
        ' Ctrl+Enter depend on this.
        Me.KeyPreview = True
        Application.EnableVisualStyles()
    End Sub

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Current program mode; defaults to Lookup through _MainMode.
    ''' </summary>
    Friend Property ProgMode() As Program_Modes
        Get
            Return _MainMode
        End Get
        Set(ByVal Value As Program_Modes)
            _MainMode = Value
        End Set
    End Property

#End Region

#Region "Private Fields"
    Private WithEvents _myRecentlyViewedEmployeesMgr As RecentlyViewedEmployeesManager

#End Region


    Private Sub tsbFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFirst.Click
        ' A negative index means the last search returned no rows, so the button does nothing.
        If _GridIndex >= 0 Then      'row selected
            _GridIndex = 0
            GoToRow(_GridIndex)
        End If
    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrevious.Click
        If _GridIndex >= 0 Then      'row selected
            ' Stops at the first row; for example, at index 0 a click leaves the index at 0 and
            ' does not call GoToRow.
            If _GridIndex > 0 Then
                _GridIndex -= 1
                GoToRow(_GridIndex)
            End If

        End If

    End Sub

    Private Sub tsbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNext.Click
        If _GridIndex >= 0 Then      'row selected
            ' Moves forward only while a row follows; with 5 rows, index 4 is the last one that
            ' can be reached.
            If _GridIndex < grdResults.Rows.Count - 1 Then
                _GridIndex += 1
                GoToRow(_GridIndex)
            End If

        End If

    End Sub

    Private Sub tsbLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLast.Click
        If _GridIndex >= 0 Then      'row selected
            ' Jumps to Rows.Count - 1, for example index 9 when the grid has 10 rows.
            _GridIndex = grdResults.Rows.Count - 1
            GoToRow(_GridIndex)
        End If
    End Sub

    Private Sub grdResults_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdResults.RowEnter
        ' Keeps _GridIndex in step with clicks and keyboard moves, so the toolbar buttons start
        ' from the row the user is on.
        _GridIndex = e.RowIndex
    End Sub

    Private Sub grdResults_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResults.MouseDoubleClick
        ' The flags tell HandleGridRowDoubleClick that the grid, and not a dropdown, started the
        ' request; the grid flag is cleared again once the handler returns.
        _invokedByGridDoubleClick = True
        _invokedByDropdownSelection = False
        Me.HandleGridRowDoubleClick(sender, e)
        ''this kludge prevents multiple NEs from being invoked
        _invokedByGridDoubleClick = False
    End Sub

    Private Sub grdResults_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grdResults.SortCompare
        ' Only the terminated column gets a custom date comparison; setting Handled keeps the grid
        ' from using its default text comparison. All other columns sort the default way.
        If e.Column.Name = "colTerminated" Then
            e.SortResult = GridSortDates(e.CellValue1, e.CellValue2)
            e.Handled = True
        End If
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then 'help wanted
            ' The help text is shown only while txtName has focus, but the F1 key is marked as
            ' handled in every case.
            If _FocusOnTxtName Then
                Dim sb As New System.Text.StringBuilder
                sb.Append("Enter last name/first name of the employee in the following format(s):")
                sb.AppendLine()
                sb.AppendLine("1) <LastName>, <FirstName> (soundex for last name)")
                sb.AppendLine("2) <LastName>/, <FirstName> (exact match for last name)")
                MsgBox(sb.ToString, MsgBoxStyle.Information, "Employee Maintenance Assistant")
            End If
            e.Handled = True

        End If

        ' Because = binds tighter than And in VB, this reads as Control held and key equal to
        ' Enter. Ctrl+Enter opens the current grid row, and any exception from the grid is
        ' swallowed.
        If e.Control And e.KeyCode = Keys.Enter Then
            Try
                If grdResults.GetCurrentRow >= 0 Then
                    e.Handled = True
                    GoToRow(grdResults.GetCurrentRow)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub


    'effectively nested Sub - gets the employee data; loads the grid and init drop-lists;moves to the panel
    Private Sub InvokeEmployeeListSearch(ByVal theDistrict As String, ByVal theEmployeeList As EMPLOYEE_LIST)
        ' The searching flag is raised only around the server call and is cleared before the grid
        ' is touched.
        _IsSearching = True
        _Employees = GetEmployeesInList(EntryPoint._MySocketProxy, theDistrict, theEmployeeList.ListFileName)
        _IsSearching = False
        Try
            ' The previous results are cleared before either branch runs, so an empty search
            ' leaves an empty grid.
            grdResults.Rows.Clear()
        Catch

        End Try
        If Not _Employees Is Nothing Then
            ' Blocks loading multiple data forms while a list of more than one employee is
            ' displayed; the flag is reset at the end of this branch.
            _donotProcessLoadOfMultipleDataforms = (_Employees.Length > 1)
            Application.DoEvents()

            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowProgress(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)
            EntryPoint._mainForm.DisplayStatus("Preparing SearchResults Panel..")
            ShowSearchResults(_Employees)
            ' Selects the first result row by default; this branch assumes ShowSearchResults put
            ' at least one row in the grid.
            grdResults(0, 0).OwningRow.Selected = True


            UpdateEmployeePool(_Employees)
            ' Called with a Nothing sender so the selected row is shown as though the user had
            ' picked it.
            ShowSelected(Nothing, New System.EventArgs)
            tsbSelect.Enabled = True
            tsmSelectHighlighted.Enabled = True
            _donotProcessLoadOfMultipleDataforms = False
        Else
            Try
                TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
            Catch

            End Try
            MsgBox("No employees matching the specification were found", MsgBoxStyle.Exclamation, Nothing)
            ' -1 marks an empty result so that the navigation buttons ignore clicks.
            _GridIndex = -1
            EntryPoint._mainForm.DisplayStatus("No records found")
            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False
        End If
    End Sub

    Private Sub cboDistricts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDistricts.SelectedIndexChanged
        ErrorProvider1.Clear()
        UpdateAutoLogMode()
    End Sub

    ''' <summary>
    ''' Reads the GUIPAF settings for the selected district and mirrors its auto-logging flag in the
    ''' tsmAutoActionLog menu check.
    ''' </summary>
    Private Sub UpdateAutoLogMode()
        Dim district As String
        If Not cboDistricts.SelectedItem Is Nothing Then
            district = cboDistricts.SelectedItem.ToString
        Else
            ' With nothing selected, GetForDistrict receives Nothing as the district.
            district = Nothing
        End If
        Dim guipaf_di As UserSecurityManager.USERSEC_GUIPAF_DI = UserSecurityManager.USERSEC_GUIPAF_DI.GetForDistrict(district)
        SettingsGUIPAF_DI = guipaf_di
        SettingsAutoActionLogModeOn = guipaf_di.AutoPAFLoggingEnabled
        LoadAutoActionLogMode(SettingsAutoActionLogModeOn)
    End Sub
    Private Sub LoadAutoActionLogMode(ByVal onOff As Boolean)
        tsmAutoActionLog.Checked = onOff
    End Sub

    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        _FocusOnTxtName = False
    End Sub

    ''' <summary>
    ''' Enter starts a search; unlike txtExtRef_KeyDown, this handler does not mark the key as
    ''' handled.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Enable search entry with the <enter> key.
        ErrorProvider1.Clear()
        If (e.KeyCode = Keys.Enter) Then
            doSearch()
        End If
    End Sub

    Private Sub txtName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Enter
        _FocusOnTxtName = True
    End Sub

    Private Sub txtExtRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExtRef.KeyDown
        ' Enable search entry with the <enter> key.
        ErrorProvider1.Clear()
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            doSearch()
        End If
    End Sub

    ''' <summary>
    ''' Selecting all the text on focus lets a new external reference replace the old one as it is
    ''' typed.
    ''' </summary>
    Private Sub txtExtRef_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExtRef.GotFocus
        Try
            txtExtRef.SelectAll()
        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Builds the absence-type upload payload: one fixed-size record string per row, all
    ''' concatenated, then cut into pieces that each hold a whole number of records. A Nothing or
    ''' empty table gives Nothing.
    ''' </summary>
    Private Shared Function GetAbsTypeString(ByVal dt As DataTable) As String()
        Dim result As String()
        Dim sb As New System.Text.StringBuilder
        Dim rowCounter As Integer

        'additional comments:
        'TELTANORSystem.Databases.PERPAY.STT_D_ABSENCE_TYPE is of fixed size.
        'because the maximum message buffer size is fixed (currently 8000 bytes)
        'a maximum number of STT_D_ABSENCE_TYPE records which can fill an entire message buffer may be contained in a single message 
        'Initial string created by StringBuilder may be less then 8000, hence the need to split the string into fixed size strings
        '  (if there is more than one in the array)  Each of these strings created will contain an exact number of absence type records.

        If (dt Is Nothing) OrElse (dt.Rows.Count = 0) Then
            result = Nothing
        Else
            Dim rowdata(dt.Rows.Count - 1) As D_ABSENCE_TYPE
            Dim recordsize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_ABSENCE_TYPE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
            ' For example, a record size of 150 gives Floor(8000 / 150) = 53 records per chunk, so
            ' maxLength = 53 * 150 = 7950; a size of 100 gives 80 records and 8000.
            Dim recordsPerMessage As Integer = Math.Floor(8000 / recordsize) 'how many absence type records fit
            Dim maxLength As Integer = recordsize * recordsPerMessage 'this is max length that string array needs to be broken to
            rowCounter = 0
            For Each tblrow As DataRow In dt.Rows
                ' Each record starts with empty strings and a zero rate so that no field stays
                ' unset when a column is missing.
                rowdata(rowCounter) = New D_ABSENCE_TYPE
                rowdata(rowCounter).DABT.StatSttType = ""
                rowdata(rowCounter).DABT.StatAbsSttDesc = ""
                rowdata(rowCounter).DABT.StatAbsTypeRate = 0
                rowdata(rowCounter).DABT.StatTeltanorType = ""
                ' These columns are checked only for Nothing; a DBNull value converts through
                ' ToString to an empty string.
                If Not tblrow(0) Is Nothing Then
                    rowdata(rowCounter).DABT.StatSttType = tblrow(0).ToString()
                End If
                If Not tblrow(1) Is Nothing Then
                    rowdata(rowCounter).DABT.StatAbsSttDesc = tblrow(1).ToString()
                End If
                ' A missing or DBNull rate becomes 100. Otherwise Val reads the leading number, so
                ' "12.5" gives 12.5.
                If Not tblrow(2) Is Nothing AndAlso Not tblrow(2).GetType() Is GetType(System.DBNull) Then
                    rowdata(rowCounter).DABT.StatAbsTypeRate = Val(tblrow(2))
                Else
                    rowdata(rowCounter).DABT.StatAbsTypeRate = 100
                End If
                If Not tblrow(3) Is Nothing Then
                    ' Left-pads the type code to two characters, so "5" becomes "05".
                    rowdata(rowCounter).DABT.StatTeltanorType = tblrow(3).ToString.PadLeft(2, "0")
                End If
                ' Both district numbers come from the signed-in user's district, not from the
                ' table.
                rowdata(rowCounter).DABT.StatTeltanorDiNo = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
                rowdata(rowCounter).DABT.StatSttDiNo = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
                rowCounter += 1
            Next
            For Each typerow In rowdata
                sb.Append(typerow.DABT.AsString(EntryPoint._MySocketProxy.ServerDataType))
            Next
            ' Because maxLength is a whole multiple of the record size, no record is split across
            ' two chunks; only the last chunk can be shorter.
            result = SplitStringIntoFixedSizeStringArray(sb.ToString, maxLength)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Saves absence types in three steps over one DataprocessorX: status 01 sends a key made of
    ''' the district and the record count, status 02 sends each data chunk (or one empty send when
    ''' there are none), and status 03 commits with a callback. It returns the shared _bSaved flag.
    ''' </summary>
    Public Shared Function SaveTeacherAbsenceTypes(ByVal dt As DataTable) As Boolean

        Dim cmdObjX As DataprocessorX = Nothing
        Dim key As New CommandKey
        Dim sKey As New StringBuilder
        Dim absTypeChunks As String()
        Dim recordsize As Integer = STT_D_ABSENCE_TYPE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
        ' The shared flags are reset before any send, so a result left over from an earlier save
        ' cannot be read.
        _bSaved = False
        _bProcessed = False
        absTypeChunks = GetAbsTypeString(dt)
        ' The key is the district padded to three digits followed by the row count in four digits;
        ' district "5" with 7 rows gives "0050007".
        sKey.Append(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadLeft(3, "0"))

        sKey.Append(dt.Rows.Count.ToString("0000"))
        key.CK_TaskApp = "HRE"      'HRE command structure {ex: Header,Verify,etc.}
        key.CK_TaskModule = "HRSTT"  'Database Transaction name
        key.CK_TaskTask = "GENERAL"    'Database Transaction Task ID
        key.CK_Command = "03" 'command (send/swrite or retrieve/sread)
        key.CK_Option = "02"             'Param. for querystring in file..if blank then default 
        key.CK_ipEncrypt = "N"
        key.CK_Key = sKey.ToString
        key.CK_StatusMessageFail = ""
        key.CK_StatusMessageSuccess = ""

        key.CK_BufferSize = 48
        'Send file values [clean and delete] and prepare VF1 buffer
        key.CK_ipStatus = "01"
        ' Bypassing the wait lets the 01 and 02 sends go on without waiting for a reply; only the
        ' 03 commit below waits.
        key.CK_BypassWait = True
        If cmdObjX Is Nothing Then
            cmdObjX = New DataprocessorX(key, Nothing, EntryPoint._MySocketProxy)
        Else
            cmdObjX.CommandKey = key
        End If
        cmdObjX.SetDatAction(DataprocessorX.DataActions.SendData)
        cmdObjX.SendRecDelegate = Nothing
        cmdObjX.UseDynamicBuffer = False
        cmdObjX.GetData()

        key.CK_ipStatus = "02"
        key.CK_BypassWait = True

        If absTypeChunks Is Nothing Then
            ' An empty table still sends one 02 message with no key and zero records, so the
            ' server receives the full 01, 02, 03 sequence.
            key.CK_Key = ""
            key.CK_NumberofRecords = 0
            key.CK_RecordSize = recordsize
            If cmdObjX Is Nothing Then
                cmdObjX = New DataprocessorX(key, Nothing, EntryPoint._MySocketProxy)
            Else
                cmdObjX.CommandKey = key
            End If
            cmdObjX.SetDatAction(DataprocessorX.DataActions.SendData)
            cmdObjX.SendRecDelegate = Nothing
            cmdObjX.UseDynamicBuffer = False
            cmdObjX.GetData()
        Else
            For Each absTypeChunk In absTypeChunks
                key.CK_Key = absTypeChunk
                ' Number of whole records in this chunk, for example 7950 / 150 = 53.
                key.CK_NumberofRecords = absTypeChunk.Length / recordsize
                key.CK_RecordSize = recordsize
                If cmdObjX Is Nothing Then
                    cmdObjX = New DataprocessorX(key, Nothing, EntryPoint._MySocketProxy)
                Else
                    cmdObjX.CommandKey = key
                End If
                cmdObjX.SetDatAction(DataprocessorX.DataActions.SendData)
                cmdObjX.SendRecDelegate = Nothing
                cmdObjX.UseDynamicBuffer = False
                cmdObjX.GetData()
            Next
        End If


        'Save file [send buffer vf1 to CICS]
        key.CK_ipStatus = "03"
        key.CK_BypassWait = False
        If cmdObjX Is Nothing Then
            cmdObjX = New DataprocessorX(key, Nothing, EntryPoint._MySocketProxy)
        Else
            cmdObjX.CommandKey = key
        End If
        cmdObjX.SetDatAction(DataprocessorX.DataActions.SendData)
        ' sendBenDtlrecords receives the commit status and sets the shared flags that the loop
        ' below polls.
        cmdObjX.SendRecDelegate = AddressOf sendBenDtlrecords
        cmdObjX.UseDynamicBuffer = False
        cmdObjX.GetData()
        Dim timer As Stopwatch = Stopwatch.StartNew()
        ' Busy-waits until the callback sets _bProcessed, giving up after 10 seconds; on timeout
        ' the method returns whatever _bSaved holds, which is False after the reset above.
        Do While Not _bProcessed
            If timer.ElapsedMilliseconds >= 10000 Then
                Exit Do
            End If
        Loop
        cmdObjX = Nothing

        Return _bSaved
    End Function

    ''' <summary>
    ''' Status "03" means saved and "04" means not saved; any other status leaves _bSaved unchanged.
    ''' Every status marks the commit as processed.
    ''' </summary>
    Private Shared Sub sendBenDtlrecords(ByVal status As String)
        Select Case status
            Case "03"
                _bSaved = True
            Case "04"
                _bSaved = False
        End Select
        _bProcessed = True
    End Sub


    ''' <summary>
    ''' Retrieves the district's absence types. The caller's table is put in the shared _tatTable
    ''' field, where insertTeachAbsence can reach it while records arrive, and is copied back to the
    ''' ByRef parameter after GetData returns.
    ''' </summary>
    Public Shared Sub GetTeacherAbsenceTypes(ByRef dt As DataTable)

        'Get data from server
        Dim cmdObjX As DataprocessorX = Nothing
        Dim key As New CommandKey
        Dim sKey As New StringBuilder

        _tatTable = dt
        sKey.Append(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadLeft(3, "0"))

        key.CK_TaskApp = "HRE"      'HRE command structure {ex: Header,Verify,etc.}
        key.CK_TaskModule = "HRSTT"                 'Database Transaction name
        key.CK_TaskTask = "GENERAL"             'Database Transaction Task ID
        key.CK_Command = "03"               'command (send/swrite or retrieve/sread)
        ' Option 01 with status 00 asks for the stored records, while SaveTeacherAbsenceTypes uses
        ' option 02.
        key.CK_Option = "01"                'Param. for querystring in file..if blank then default 
        key.CK_ipStatus = "00"
        key.CK_ipEncrypt = "N"
        key.CK_Key = sKey.ToString
        key.CK_StatusMessageFail = ""
        key.CK_StatusMessageSuccess = ""

        key.CK_BufferSize = 48

        If cmdObjX Is Nothing Then
            cmdObjX = New DataprocessorX(key, Nothing, EntryPoint._MySocketProxy)
        Else
            cmdObjX.CommandKey = key
        End If
        cmdObjX.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        cmdObjX.InsertRecordDelegate = AddressOf insertTeachAbsence
        cmdObjX.UseDynamicBuffer = False
        cmdObjX.GetData()
        dt = _tatTable

    End Sub


    Public Sub NotSubMessage()

        MsgBox("Selected Employee is not a Substitute Teacher", MsgBoxStyle.Information, "Warning")

    End Sub
    Public Sub NotAssnMessage()

        ' Puts the message in Messageque instead of showing a box. The fiscal year comes from the
        ' user's two-digit year, converted by GetCCYYfromYYString.
        Messageque = "No assignment history records for this substitute in fiscal year " & GetCCYYfromYYString(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)

    End Sub

End Class
