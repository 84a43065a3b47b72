' Backs an employee lookup form: it moves through a results grid, answers keys in the search
' boxes, shows list search results, and exchanges substitute-teacher data with a server through
' DataprocessorX. Server reads build a CommandKey and call GetData with an insert callback, and
' that callback fills shared state (_tatTable or _dsub) that the caller copies back to its ByRef
' argument. Saving absence types sends a header key, then the record chunks, then a final key
' whose status callback sets _bSaved and _bProcessed, which the save method polls. The status-bar
' progress handlers swap their own event subscriptions so that only one start/progress/close cycle
' is attached at a time.
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem
Imports SRH = TELTANORSystem.Databases.PERPAY.STT_D_SCHOOL_RECORD_HEADER
Imports STD = TELTANORSystem.Databases.PERPAY.STT_D_STUDENT
Imports SRL = TELTANORSystem.Databases.PERPAY.STT_D_SCHOOL_RECORD_LINE
Imports System.ComponentModel
Imports System.Text

Partial Public Class frmEmployeeLookup
    Inherits System.Windows.Forms.Form

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Turn on the application's ability to respond to shared visual styles
        Application.EnableVisualStyles()

    End Sub

#Region "Local Variables"
    ''' <summary>
    ''' The flags below are per-form state; _GridIndex of -1 marks "no results" and turns off all
    ''' four navigation buttons.
    ''' </summary>
    Private _UserClickedOnCheckBox As Boolean = False
    Private _UserRightClicked As Boolean = False
    Private _EmpColorMode As ColorMode = ColorMode.WindowsColors
    Private ssncalled As Boolean = False
    Private _GridIndex As Integer = 0              'Default to 0
    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False
    Private _ReadyToProcessData As Boolean = False
    Private _Force_TextChange As Boolean = False
    Private _ValidSelection As Boolean = False
    ''' <summary>
    ''' Shared so the static retrieve methods and their static insert callbacks work on the same
    ''' table: the caller's table is stored here before GetData and handed back afterwards.
    ''' </summary>
    Private Shared _tatTable As DataTable
    ''' <summary>
    ''' Set by sendBenDtlrecords from the server's final status and read by SaveTeacherAbsenceTypes
    ''' once _bProcessed turns True.
    ''' </summary>
    Private Shared _bSaved As Boolean
    Private Shared _bProcessed As Boolean
    Private _IsProgWidthChange As Boolean = False
#End Region

#Region "Properties"
    ''' <summary>
    ''' Reports the stored setting directly and keeps no state on the form.
    ''' </summary>
    Public ReadOnly Property SelectRetrievedEmployee() As Boolean
        Get
            Return SettingsSelectRetrievedEmployee
        End Get
    End Property

    ''' <summary>
    ''' Returns the selected employee. This property is blank if no selection was made
    ''' </summary>
    Friend Property SelectedEmployee() As Employee.EMP_DATA
        Get
            Return _SelectedEmployee
        End Get
        Private Set(ByVal value As Employee.EMP_DATA)
            _SelectedEmployee = value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Jumping to the first row works only while a result set exists (_GridIndex is not -1).
    ''' </summary>
    Private Sub tsbFirst_Click(ByVal sender As Object, ByVal e As EventArgs)
        If (_GridIndex >= 0) Then
            _GridIndex = 0
            GoToRow(_GridIndex)
        End If
    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The second test alone decides the move; at row 0 nothing happens, so the index never
        ' drops below zero.
        If (_GridIndex >= 0 AndAlso _GridIndex > 0) Then
            _GridIndex -= 1
            GoToRow(_GridIndex)
        End If
    End Sub

    Private Sub tsbNext_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Stops at the last row, e.g. with 5 rows the index can rise to 4 but not to 5.
        If (_GridIndex >= 0 AndAlso _GridIndex < grdResults.Rows.Count - 1) Then
            _GridIndex += 1
            GoToRow(_GridIndex)
        End If
    End Sub

    Private Sub tsbLast_Click(ByVal sender As Object, ByVal e As EventArgs)
        If (_GridIndex >= 0) Then
            ' With rows present this moves to Count - 1; the -1 guard keeps an empty search from
            ' being navigated.
            _GridIndex = grdResults.Rows.Count - 1
            GoToRow(_GridIndex)
        End If
    End Sub

    Private Sub grdResults_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' Keeps _GridIndex in step when the user clicks or arrows into a row, so the toolbar
        ' buttons move from the row now shown.
        _GridIndex = e.RowIndex
    End Sub

    Private Sub grdResults_MouseDoubleClick(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles grdResults.MouseDoubleClick
        ' The flag is raised only for the length of the call, so code run from
        ' HandleGridRowDoubleClick can tell a grid double-click from other entry points.
        _invokedByGridDoubleClick = True
        HandleGridRowDoubleClick(sender, e)
        _invokedByGridDoubleClick = False
    End Sub

    Private Sub grdResults_SortCompare(ByVal sender As Object, ByVal e As DataGridViewSortCompareEventArgs)
        ' Only the terminated column gets custom ordering through GridSortDates; every other
        ' column keeps the grid's default comparison.
        If e.Column.Name = "colTerminated" Then
            e.SortResult = GridSortDates(e.CellValue1, e.CellValue2)
            e.Handled = True
        End If
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' F1 shows name-format help only while txtName has focus, but the key is marked handled in
        ' every case so it goes no further.
        If e.KeyCode = Keys.F1 Then
            If _FocusOnTxtName Then
                Dim sb As New Text.StringBuilder
                sb.Append("Enter last name/first name of the employee in the following format(s):")
                sb.AppendLine()
                sb.AppendLine("1) <LastName>, <FirstName> (soundex for last name)")
                sb.AppendLine("2) <LastName>/, <FirstName> (exact match for last name)")
                MsgBox(sb.ToString, MsgBoxStyle.Information, "Employee Maintenance Assistant")
            End If
            e.Handled = True
        End If

        ' Ctrl+Enter opens the grid's current row; a negative row index means there is no current
        ' row, and any error in the attempt is ignored.
        If e.Control And e.KeyCode = Keys.Enter Then
            Try
                Select Case grdResults.GetCurrentRow
                    Case Is < 0
                        Exit Select 'Do nothing
                    Case Else
                        e.Handled = True
                        GoToRow(grdResults.GetCurrentRow)
                End Select
            Catch ex As Exception
                'Do nothing
            End Try
        End If
    End Sub

    Private Sub InvokeEmployeeListSearch(ByVal theDistrict As String, ByVal theEmployeeList As Employee.EMPLOYEE_LIST)
        ' The searching flag is raised only while the server list fetch runs, so other handlers
        ' can tell a fetch is in progress.
        _IsSearching = True
        _Employees = Employee.GetEmployeesInList(_MySocketProxy, theDistrict, theEmployeeList.ListFileName)
        _IsSearching = False

        Try
            ' Old rows are cleared before either branch below, so a failed search leaves an empty
            ' grid, not stale results.
            grdResults.Rows.Clear()
        Catch ex As Exception
            'Do nothing
        End Try

        If Not _Employees Is Nothing Then
            ' Lets pending UI messages run before the progress display changes.
            Application.DoEvents()
            ShowProgress(ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)

            DisplayStatus("Preparing SearchResults Panel..")
            ShowSearchResults(_Employees)
            ' Row 0 is selected before ShowSelected runs so that there is always a highlighted
            ' employee to show; this depends on ShowSearchResults having added at least one row.
            grdResults.Item(0, 0).OwningRow.Selected = True
            UpdateEmployeePool(_Employees)
            'ShowSelected is displaying the selected employee
            ShowSelected(Nothing, New EventArgs)
            tsbSelect.Enabled = True
            tsmSelectHighlighted.Enabled = True
        Else
            Try
                ' The progress display is closed before the message box appears; a failure while
                ' closing is ignored so the no-results path still finishes.
                CloseProgress()
            Catch ex As Exception
                'Do nothing
            End Try
            MsgBox("No employees matching the specification were found", MsgBoxStyle.Exclamation)
            ' Setting -1 here is what disables the first/previous/next/last buttons until a later
            ' search succeeds.
            _GridIndex = -1
            DisplayStatus("No records found")
            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False

        End If

    End Sub

    Private Sub cboDistricts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Clears validation marks from an earlier district, then recomputes the auto-log settings
        ' for the new choice.
        ErrorProvider1.Clear()
        UpdateAutoLogMode()
    End Sub

    Private Sub UpdateAutoLogMode()
        Dim theSelectedDistrict As String
        ' With no district selected, Nothing is passed to GetForDistrict, and its result still
        ' sets both settings.
        If Not cboDistricts.SelectedItem Is Nothing Then
            theSelectedDistrict = cboDistricts.SelectedItem.ToString
        Else
            theSelectedDistrict = Nothing
        End If
        Dim theGUIPAF_DI As UserSecurityManager.USERSEC_GUIPAF_DI = UserSecurityManager.USERSEC_GUIPAF_DI.GetForDistrict(theSelectedDistrict)
        SettingsGUIPAF_DI = theGUIPAF_DI
        ' The auto-action log mode follows the chosen district's AutoPAFLoggingEnabled flag.
        SettingsAutoActionLogModeOn = theGUIPAF_DI.AutoPAFLoggingEnabled
    End Sub

    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.Leave
        ' Together with txtName_Enter this tracks focus so that F1 help appears only for the name
        ' box.
        _FocusOnTxtName = False
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtName.KeyDown
        ErrorProvider1.Clear()
        ' Enter starts the search straight from the name box; unlike txtExtRef_KeyDown, it does
        ' not mark the key handled.
        If e.KeyCode = Keys.Enter Then
            doSearch()
        End If
    End Sub

    Private Sub txtName_Enter(ByVal sender As Object, ByVal e As EventArgs)
        _FocusOnTxtName = True
    End Sub

    Private Sub txtExtRef_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtExtRef.KeyDown
        ErrorProvider1.Clear()

        If e.KeyCode = Keys.Enter Then
            ' Marking Enter handled keeps the key from reaching the text box or form after the
            ' search starts.
            e.Handled = True
            doSearch()
        End If
    End Sub

    Private Sub txtExtRef_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Selecting all text on focus lets a new reference overwrite the old one; errors are
            ' swallowed.
            txtExtRef.SelectAll()
        Catch ex As Exception
            'Catch any exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns absence-type rows into fixed-width server records and splits them into chunks for
    ''' sending; returns Nothing for a null or empty table.
    ''' </summary>
    Private Shared Function GetAbsTypeString(ByVal dt As DataTable) As String()
        Dim theRetVal As String()
        Dim theSB As New Text.StringBuilder
        Dim recSeparator As String() = New String(0) {}
        Dim theRecords As D_ABSENCE_TYPE()
        Dim ctr As Integer

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            theRetVal = Nothing
        Else
            ReDim theRecords(dt.Rows.Count - 1)
            Dim theRecSize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_ABSENCE_TYPE.GetSize(_MySocketProxy.ServerDataType)
            ' Fits as many whole records as possible into 8000 characters, e.g. a 100-character
            ' record gives 80 records and 8000-character chunks, while a 300-character record
            ' gives 26 records and 7800-character chunks.
            Dim RecordsToReadPerIteration As Integer = CInt(Int(8000 / theRecSize))
            Dim StringLenAtOnce As Integer = theRecSize * RecordsToReadPerIteration
            ctr = 0
            For Each r As DataRow In dt.Rows
                theRecords(ctr) = New D_ABSENCE_TYPE
                ' Each field gets a default first so that a missing column value still yields a
                ' full fixed-width record.
                theRecords(ctr).DABT.StatSttType = ""
                theRecords(ctr).DABT.StatAbsSttDesc = ""
                theRecords(ctr).DABT.StatAbsTypeRate = 0
                theRecords(ctr).DABT.StatTeltanorType = ""
                If Not r(0) Is Nothing Then theRecords(ctr).DABT.StatSttType = r(0).ToString
                If Not r(1) Is Nothing Then theRecords(ctr).DABT.StatAbsSttDesc = r(1).ToString
                ' A null or DBNull rate defaults to 100; anything else is read with Val, so
                ' non-numeric text becomes 0.
                If (r(2) IsNot Nothing) AndAlso (r(2).GetType IsNot GetType(DBNull)) Then
                    theRecords(ctr).DABT.StatAbsTypeRate = CDbl(Val(r(2)))
                Else
                    theRecords(ctr).DABT.StatAbsTypeRate = 100
                End If
                ' Pads the type code to two digits, e.g. "5" becomes "05", matching the key that
                ' insertTeachAbsence sorts on.
                If Not r(3) Is Nothing Then theRecords(ctr).DABT.StatTeltanorType = r(3).ToString.PadLeft(2, "0"c)
                ' Every record is stamped with the user's district number for both district
                ' fields, whatever the row held.
                theRecords(ctr).DABT.StatTeltanorDiNo = UserDiNo
                theRecords(ctr).DABT.StatSttDiNo = UserDiNo
                ctr += 1
            Next
            For Each rec As D_ABSENCE_TYPE In theRecords
                theSB.Append(rec.DABT.AsString(_MySocketProxy.ServerDataType))
            Next

            ' Each chunk is sent as one CK_Key by SaveTeacherAbsenceTypes, and its record count
            ' comes from the chunk length.
            theRetVal = SplitStringIntoFixedSizeStringArray(theSB.ToString, StringLenAtOnce)
        End If
        Return theRetVal
    End Function
    ''' <summary>
    ''' Saves the absence-type table in three sends: a header key with status "01", the record
    ''' chunks with "02", and a final "03" key whose status reply decides the Boolean result.
    ''' </summary>
    Public Shared Function SaveTeacherAbsenceTypes(ByVal dt As DataTable) As Boolean
        Dim myDataProcessor As DataprocessorX = Nothing
        Dim CmdKey As New CommandKey
        Dim theSB As New StringBuilder
        Dim theRecs As String()

        Dim theRecSize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_ABSENCE_TYPE.GetSize(_MySocketProxy.ServerDataType)

        ' Both flags are reset so that a status left by an earlier save cannot be mistaken for
        ' this one.
        _bSaved = False
        _bProcessed = False

        theRecs = GetAbsTypeString(dt)

        ' The header key is the district number padded to three digits followed by a four-digit
        ' row count, e.g. district "7" with 12 rows gives "0070012".
        theSB.Append(UserDiNo.PadLeft(3, "0"c))
        theSB.Append(dt.Rows.Count.ToString("0000"))

        With CmdKey
            .CK_TaskApp = "HRE"
            .CK_TaskModule = "HRSTT"
            .CK_TaskTask = "GENERAL"
            .CK_Command = "03"
            .CK_Option = "02"
            .CK_ipEncrypt = "N"
            .CK_Key = theSB.ToString
            .CK_StatusMessageFail = ""
            .CK_StatusMessageSuccess = ""
            .CK_BufferSize = 48
            .CK_ipStatus = "01"
            .CK_BypassWait = True
        End With

        If myDataProcessor Is Nothing Then
            myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
        Else
            myDataProcessor.CommandKey = CmdKey
        End If

        myDataProcessor.SetDatAction(DataprocessorX.DataActions.SendData)
        myDataProcessor.SendRecDelegate = Nothing
        myDataProcessor.UseDynamicBuffer = False
        myDataProcessor.GetData()

        With CmdKey
            .CK_ipStatus = "02"
            .CK_BypassWait = True
        End With
        ' With no records, one empty key with zero records is still sent, so the record step
        ' always happens before the final key.
        If theRecs Is Nothing Then
            CmdKey.CK_Key = ""
            CmdKey.CK_NumberofRecords = 0
            CmdKey.CK_RecordSize = theRecSize
            If myDataProcessor Is Nothing Then
                myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
            Else
                myDataProcessor.CommandKey = CmdKey
            End If

            myDataProcessor.SetDatAction(DataprocessorX.DataActions.SendData)
            myDataProcessor.SendRecDelegate = Nothing
            myDataProcessor.UseDynamicBuffer = False
            myDataProcessor.GetData()
        Else
            For Each s As String In theRecs
                CmdKey.CK_Key = s
                ' Record count per chunk is the chunk length divided by the record size, e.g. 8000
                ' / 100 = 80, and a last chunk of 2500 gives 25.
                CmdKey.CK_NumberofRecords = CInt(s.Length / theRecSize)
                CmdKey.CK_RecordSize = theRecSize
                If myDataProcessor Is Nothing Then
                    myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
                Else
                    myDataProcessor.CommandKey = CmdKey
                End If

                myDataProcessor.SetDatAction(DataprocessorX.DataActions.SendData)
                myDataProcessor.SendRecDelegate = Nothing
                myDataProcessor.UseDynamicBuffer = False
                myDataProcessor.GetData()
            Next
        End If

        'Command has been sent. Now send the last key to return export code
        With CmdKey
            .CK_ipStatus = "03"
            ' The final send is the only one with BypassWait off and the only one given a status
            ' delegate, sendBenDtlrecords.
            .CK_BypassWait = False
        End With

        If myDataProcessor Is Nothing Then
            myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
        Else
            myDataProcessor.CommandKey = CmdKey
        End If

        myDataProcessor.SetDatAction(DataprocessorX.DataActions.SendData)
        myDataProcessor.SendRecDelegate = AddressOf sendBenDtlrecords
        myDataProcessor.UseDynamicBuffer = False
        myDataProcessor.GetData()
        'Since the records are being sent, wait for response

        Dim tmr As Stopwatch = Stopwatch.StartNew()
        ' Polls for up to 10 seconds for the callback; if no status arrives, _bSaved is still the
        ' False set at the start, so the save reports failure.
        While Not _bProcessed
            If tmr.ElapsedMilliseconds >= 10000 Then Exit While
        End While
        myDataProcessor = Nothing
        Return _bSaved

    End Function
    ''' <summary>
    ''' Status callback for the save: "03" marks success and "04" failure, while any other status
    ''' leaves _bSaved unchanged; every call sets _bProcessed to end the wait.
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
    ''' Loads absence types into the caller's table through the shared _tatTable, which
    ''' insertTeachAbsence fills during GetData; the key is only the padded district number.
    ''' </summary>
    Public Shared Sub GetTeacherAbsenceTypes(ByRef dt As DataTable)
        Dim myDataProcessor As DataprocessorX = Nothing
        Dim CmdKey As New CommandKey
        Dim theSB As New Text.StringBuilder

        _tatTable = dt

        theSB.Append(UserDiNo.PadLeft(3, "0"c))

        With CmdKey
            .CK_TaskApp = "HRE"
            .CK_TaskModule = "HRSTT"
            .CK_TaskTask = "GENERAL"
            .CK_Command = "03"
            .CK_Option = "01"
            .CK_ipStatus = "00"
            .CK_ipEncrypt = "N"
            .CK_Key = theSB.ToString
            .CK_StatusMessageFail = ""
            .CK_StatusMessageSuccess = ""
            .CK_BufferSize = 48
        End With

        If myDataProcessor Is Nothing Then
            myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
        Else
            myDataProcessor.CommandKey = CmdKey
        End If

        myDataProcessor.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        myDataProcessor.InsertRecordDelegate = AddressOf insertTeachAbsence
        myDataProcessor.UseDynamicBuffer = False
        myDataProcessor.GetData()

        ' Hands the shared table back, now holding whatever rows the callback appended.
        dt = _tatTable
    End Sub

    Public Sub NotSubMessage()

        MsgBox("Selected Employee is not a Substitute Teacher", MsgBoxStyle.Information, "Warning")

    End Sub

    Public Sub NotAssnMessage()

        ' Stores the text in Messageque and does not show a message box, unlike NotSubMessage.
        Messageque = "No assignment history records for this substitute in fiscal year " &
            GetCCYYfromYYString(UserYear)

    End Sub

    ''' <summary>
    ''' Fetches the selected employee's substitute record for the current fiscal year; the key is
    ''' district padded to three digits, then SSN, then the four-digit year.
    ''' </summary>
    Public Sub GetSubstitute(ByRef DSUB As D_SUBSTITUTE)
        Dim myDataProcessor As DataprocessorX = Nothing
        Dim CmdKey As New CommandKey
        Dim theSB As New Text.StringBuilder

        ' Cleared first so that a lookup that returns nothing gives the caller Nothing rather than
        ' a previous employee's record.
        _dsub = Nothing
        theSB.Append(SelectedEmployee.District.PadLeft(3, "0"c))
        theSB.Append(SelectedEmployee.SSN)
        theSB.Append(GetCCYYfromYYString(UserYear))

        Dim theRecSize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_SUBSTITUTE.GetSize(_MySocketProxy.ServerDataType)

        With CmdKey
            .CK_TaskApp = "HRE"
            .CK_TaskModule = "HRSTT"
            .CK_TaskTask = "GENERAL"
            .CK_Command = "04"
            .CK_Option = "01"
            .CK_ipStatus = "00"
            .CK_ipEncrypt = "N"
            .CK_Key = theSB.ToString
            .CK_StatusMessageFail = ""
            .CK_StatusMessageSuccess = ""
            ' The buffer size here is one substitute record, while the absence-type calls use a
            ' fixed 48.
            .CK_BufferSize = theRecSize
        End With

        If myDataProcessor Is Nothing Then
            myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
        Else
            myDataProcessor.CommandKey = CmdKey
        End If

        myDataProcessor.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        myDataProcessor.InsertRecordDelegate = AddressOf insertSubstitute
        myDataProcessor.UseDynamicBuffer = False
        myDataProcessor.GetData()

        ' Returns whatever insertSubstitute left in _dsub by the time GetData returns.
        DSUB = _dsub
    End Sub

    ''' <summary>
    ''' Appends the selected employee's assignment history for the fiscal year to the caller's
    ''' table, using the same key layout as GetSubstitute but option "02".
    ''' </summary>
    Public Sub GetAssnHistory(ByRef dt As DataTable)
        Dim myDataProcessor As DataprocessorX = Nothing
        Dim CmdKey As New CommandKey
        Dim theSB As New Text.StringBuilder

        _tatTable = dt

        theSB.Append(SelectedEmployee.District.PadLeft(3, "0"c))
        theSB.Append(SelectedEmployee.SSN)
        theSB.Append(GetCCYYfromYYString(UserYear))

        Dim theRecSize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_ASSIGNMENT.GetSize(_MySocketProxy.ServerDataType)

        With CmdKey
            .CK_TaskApp = "HRE"
            .CK_TaskModule = "HRSTT"
            .CK_TaskTask = "GENERAL"
            .CK_Command = "04"
            .CK_Option = "02"
            .CK_ipStatus = "00"
            .CK_ipEncrypt = "N"
            .CK_Key = theSB.ToString
            .CK_StatusMessageFail = ""
            .CK_StatusMessageSuccess = ""
            .CK_BufferSize = theRecSize
        End With

        If myDataProcessor Is Nothing Then
            myDataProcessor = New DataprocessorX(CmdKey, Nothing, _MySocketProxy)
        Else
            myDataProcessor.CommandKey = CmdKey
        End If

        myDataProcessor.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        myDataProcessor.InsertRecordDelegate = AddressOf insertAssnHist
        myDataProcessor.UseDynamicBuffer = False
        myDataProcessor.GetData()

        dt = _tatTable
    End Sub

    ''' <summary>
    ''' Parses the returned substitute records and keeps only the first; if any record fails to
    ''' parse, _dsub stays Nothing.
    ''' </summary>
    Protected Sub insertSubstitute(ByVal records() As String, ByVal bFound As Boolean)

        Dim len As Integer
        Dim ctr As Integer
        Dim theRecords() As D_SUBST_RECORD

        _dsub = Nothing

        If records Is Nothing OrElse records.Length = 0 Then
            Exit Sub
        End If
        len = records.Length
        ReDim theRecords(UBound(records))
        theRecords(LBound(records)) = New D_SUBST_RECORD("dummy")
        Try
            For ctr = 0 To len - 1
                theRecords(ctr).DSUBT = theRecords(ctr).DSUBT.FromString(records(ctr), _MySocketProxy.ServerDataType)
            Next
        Catch ex As Exception
            Exit Sub
        End Try
        _dsub = New D_SUBSTITUTE
        _dsub.Structure = theRecords(0)
    End Sub

    ''' <summary>
    ''' Parses every assignment record before adding any rows, so one bad record drops the whole
    ''' batch rather than leaving a partial table.
    ''' </summary>
    Protected Shared Sub insertAssnHist(ByVal records() As String, ByVal bFound As Boolean)

        Dim len As Integer
        Dim ctr As Integer
        Dim theRecords() As D_ASSN_RECORD
        Dim dr As DataRow

        If records Is Nothing OrElse records.Length = 0 Then
            Exit Sub
        End If
        len = records.Length
        ReDim theRecords(UBound(records))
        theRecords(LBound(records)) = New D_ASSN_RECORD("dummy")
        Try
            For ctr = 0 To len - 1
                theRecords(ctr).DASSN = theRecords(ctr).DASSN.FromString(records(ctr), _MySocketProxy.ServerDataType)
            Next
        Catch ex As Exception
            Exit Sub
        End Try
        For ctr = 0 To theRecords.Length - 1
            dr = _tatTable.NewRow
            dr(0) = theRecords(ctr).DASSN.StasSsdDate
            dr(1) = theRecords(ctr).DASSN.StasSchoolCode
            dr(2) = theRecords(ctr).DASSN.StasTeacherName
            dr(3) = theRecords(ctr).DASSN.StasSubjectGrade
            dr(4) = theRecords(ctr).DASSN.StasPseudo
            dr(5) = theRecords(ctr).DASSN.StasSatType
            If Not theRecords(ctr).DASSN.StasSatType Is Nothing Then
                ' Records of type LI or LO put day and period in columns 8 and 9, as integers;
                ' other types use columns 6 and 7. A zero day or period leaves its cell empty, and
                ' a record with no type fills none of the four.
                If theRecords(ctr).DASSN.StasSatType.Trim <> "LI" And theRecords(ctr).DASSN.StasSatType.Trim <> "LO" Then
                    If theRecords(ctr).DASSN.StasAssignDay <> 0 Then dr(6) = theRecords(ctr).DASSN.StasAssignDay
                    If ToInt(theRecords(ctr).DASSN.StasAssignPeriod) <> 0 Then dr(7) = theRecords(ctr).DASSN.StasAssignPeriod
                Else
                    If theRecords(ctr).DASSN.StasAssignDay <> 0 Then dr(8) = ToInt(theRecords(ctr).DASSN.StasAssignDay)
                    If ToInt(theRecords(ctr).DASSN.StasAssignPeriod) <> 0 Then dr(9) = ToInt(theRecords(ctr).DASSN.StasAssignPeriod)
                End If
            End If
            _tatTable.Rows.Add(dr)
        Next

    End Sub
    ''' <summary>
    ''' Nothing or non-numeric input gives 0, so blank period strings are treated as "no period";
    ''' numeric text goes through CInt, e.g. "3" gives 3 and "2.5" rounds to 2.
    ''' </summary>
    Protected Shared Function ToInt(ByVal obj As Object) As Integer
        If obj Is Nothing Then
            ToInt = 0
        Else
            If IsNumeric(obj) = False Then
                ToInt = 0
            Else
                ToInt = CInt(obj)
            End If
        End If
    End Function
    ''' <summary>
    ''' Parses absence-type records and adds them to _tatTable in the order of their type code,
    ''' using CallInStringComparer.
    ''' </summary>
    Protected Shared Sub insertTeachAbsence(ByVal records() As String, ByVal bFound As Boolean)

        Dim len As Integer
        Dim ctr As Integer
        Dim theRecords() As D_ABSENCE_TYPE
        Dim dr As DataRow
        Dim sl As SortedList(Of String, Integer)

        If records Is Nothing OrElse records.Length = 0 Then
            Exit Sub
        End If
        len = records.Length
        ReDim theRecords(UBound(records))
        theRecords(LBound(records)) = New D_ABSENCE_TYPE("dummy")
        sl = New SortedList(Of String, Integer)(New CallInStringComparer)
        ' Each record has its own Try: a parse failure or a duplicate type code (the sorted list
        ' throws on a repeated key) skips just that record, and the first record with a code wins.
        For ctr = 0 To len - 1
            Try
                theRecords(ctr).DABT = theRecords(ctr).DABT.FromString(records(ctr), _MySocketProxy.ServerDataType)
                'Add it to the sorted list
                sl.Add(theRecords(ctr).DABT.StatTeltanorType, ctr)
            Catch ex As Exception

            End Try
        Next
        ' Rows are added in sorted-key order, not the order the server sent them.
        For Each kvp As KeyValuePair(Of String, Integer) In sl
            dr = _tatTable.NewRow
            dr(0) = theRecords(kvp.Value).DABT.StatSttType
            dr(1) = theRecords(kvp.Value).DABT.StatAbsSttDesc
            dr(2) = theRecords(kvp.Value).DABT.StatAbsTypeRate
            dr(3) = theRecords(kvp.Value).DABT.StatTeltanorType
            _tatTable.Rows.Add(dr)
        Next

    End Sub

    Private Sub SettingsUpdated(ByVal sender As Object)
        ' One-shot handler: it unsubscribes itself before reloading settings, so a later
        ' DoneUpdatingSettings event does not trigger another reload.
        RemoveHandler _XDSCallBack.DoneUpdatingSettings, AddressOf SettingsUpdated
        Application.DoEvents()
        TELTANORStartup.GetSettings(UserName, "HRE", "HRSTT", "GENERAL", "", False, False)
    End Sub

    Private Sub RegisterEventDelegates()
        ' Only StartProgress is subscribed at first; the progress and close handlers are attached
        ' when a progress cycle begins.
        AddHandler _ServerStatusCallBack.StartProgress, AddressOf StartProgressInStatusBar
    End Sub

    Private Sub UpdateProgressinStatusBar(ByVal sender As Object, ByVal progress As Integer)
        ' Assumes progress values are within the status bar's Minimum and Maximum.
        tspStatus.Value = progress
    End Sub

    Private Sub StartProgressInStatusBar(ByVal sender As Object)
        ' Swaps subscriptions for the running cycle: start is detached and close/progress
        ' attached, so a repeated start event cannot add duplicate handlers.
        RemoveHandler _ServerStatusCallBack.StartProgress, AddressOf StartProgressInStatusBar
        AddHandler _ServerStatusCallBack.CloseProgress, AddressOf CloseProgressInStatusBar
        AddHandler _ServerStatusCallBack.Progress, AddressOf UpdateProgressinStatusBar
        tspStatus.Visible = True
    End Sub

    Private Sub CloseProgressInStatusBar(ByVal sender As Object)
        ' Reverses the swap in StartProgressInStatusBar, so the next StartProgress begins a fresh
        ' cycle with one set of handlers.
        RemoveHandler _ServerStatusCallBack.CloseProgress, AddressOf CloseProgressInStatusBar
        RemoveHandler _ServerStatusCallBack.Progress, AddressOf UpdateProgressinStatusBar
        AddHandler _ServerStatusCallBack.StartProgress, AddressOf StartProgressInStatusBar

        Try
            ' Hiding the bar may fail if the form is already closing, so any error is ignored.
            tspStatus.Visible = False
        Catch ex As Exception
            'Catch any exception
        End Try

    End Sub

End Class
