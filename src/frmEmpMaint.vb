' Windows form for viewing and maintaining one employee's maintenance record (status, access ID,
' calendar and budget codes, units worked, export and audit stamps) held on a socket server. A
' record arrives either as a grid row from the calling main form or from a server lookup keyed by
' district and SSN. Both paths go through DisplayData, which clears the screen, fills the controls
' and sets _booRecordExists. Save, add and delete each turn the screen into one fixed-width record
' and send three commands, then spin on Application.DoEvents until a callback handler clears
' _IsProcessing and, on success, sets _isSaved. Control change events set _isDirty, which the
' navigation, close and save paths check before leaving a record.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.Databases.MetaData
Imports TELTANORSystem.GUI.Utils
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.SaveCustomSettings
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.GUI.Controls


''' <summary>
''' Shows one employee at a time. CurrentEmployee supplies the key (district and SSN), and the
''' screen controls supply the rest of every record sent to the server.
''' </summary>
Public Class frmEmpMaint
#Region "Declarations"
#Region "Constants"

    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

#End Region

#Region "Properties"
#Region "Declarations"

    'Private fields

    Private _currReportReqParms As STTRequestParms

    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    Private _currOutStandingDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currWarrantType As String = Nothing
    Private _caller As Object

    ''' <summary>
    ''' Created in PeformStartupChores. DisplayMsg writes through it, so it must exist before any
    ''' status message is shown.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' Set by the TextChanged handler of the four editable text boxes and by the status combo's
    ''' SelectedValueChanged. It is cleared at the end of Load, of each DisplayData and of a
    ''' confirmed save, because filling the controls raises those same events.
    ''' </summary>
    Private _isDirty As Boolean
    ''' <summary>
    ''' SaveData resets this to False. Only ProcessSaveRecords, ProcessAddRecords or ProcessDelete
    ''' set it True, on server status 3. SaveData and FormClosing read it to decide whether to go
    ''' on.
    ''' </summary>
    Private _isSaved As Boolean
    Private _repOption As ReportTitleOption

    ''' <summary>
    ''' Read through CurrPresets. The reference cannot be replaced, but ClearPresets changes the
    ''' preset object it points to.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    Private _dtAbs As DataTable

    Dim strCurrentType As String = ""
    Dim strCurrentDistrict As String = ""

    Dim _Mode As String = ""
#End Region
#End Region
    Dim _EMPMASK As String
    Dim booSearchPerformed As Boolean
    Dim booResettingType As Boolean

    Dim dtType As New DataTable("dtType")
    Dim dtRecordCommand As New DataTable("dtRecordCommand")

    ''' <summary>
    ''' Guards against re-entry. The wait loops call Application.DoEvents, so toolbar clicks can be
    ''' handled while a save or delete is still waiting on the server; the click handlers do nothing
    ''' while this is True.
    ''' </summary>
    Private booBtnProcessing As Boolean
    Dim booFormLoaded As Boolean

    Dim MaintReqParms As MaintRequest

    ''' <summary>
    ''' The calling main form. It supplies the grid rows to show (SelectedEmpMaint,
    ''' ChangeEmpMaintGridRow), the metadata setup, and GetEmpMaint, which is called after a
    ''' confirmed save.
    ''' </summary>
    Private _frmmain As frmMain
    ''' <summary>
    ''' True when the displayed employee already has a stored record; this makes SaveData send an
    ''' update instead of an add and enables Delete. GetEmployeeData resets it to False,
    ''' ProcessEmployeeData sets it True when a record is received, and DisplayData(DataRow) sets it
    ''' True.
    ''' </summary>
    Dim _booRecordExists As Boolean
    'Employee Info
    Private arrayDisNo(100) As String
    ''' <summary>
    ''' Declared with bound 100, so this array and the one above hold 101 entries each (indexes 0 to
    ''' 100).
    ''' </summary>
    Private arrayDisName(100) As String

    ''' <summary>
    ''' The employee whose district and SSN key every lookup, save, add and delete. Each DisplayData
    ''' call replaces it.
    ''' </summary>
    Dim CurrentEmployee As Employee.EMP_DATA
    ''' <summary>
    ''' The grid row last shown through DisplayData(DataRow); the EMP_DATA overload leaves it
    ''' unchanged.
    ''' </summary>
    Dim CurrentEmpMaint As DataRow
    ''' <summary>
    ''' Keeps SSN searches one at a time. mskSSN1_Validated waits while this is True, because
    ''' DoEvents during a search can let another Validated event start.
    ''' </summary>
    Dim _IsSearching As Boolean = False
    ''' <summary>
    ''' Wait flag shared by every server sequence. It is set True before each send and cleared by a
    ''' Process handler on status 3 or 4, or by HandleTimeout; the DoEvents loops spin until it is
    ''' False.
    ''' </summary>
    Dim _IsProcessing As Boolean = False
#End Region
    ''' <summary>
    ''' An empty Mode makes the Load handler display the main form's selected grid row; any other
    ''' value skips that first display.
    ''' </summary>
    Public Sub New(ByVal _callingform As frmMain, Optional ByVal Mode As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _frmmain = _callingform
        _Mode = Mode
        ' Add any initialization after the InitializeComponent() call.
        Call PeformStartupChores()

    End Sub
#Region "Private implementation"
#Region "Form interface"
    Private Sub ShowControls(ByVal [option] As ReportTitleOption)
    End Sub
    ''' <summary>
    ''' Runs from the constructor, before Load. The toolbar, status strip and presets are therefore
    ''' ready before LoadFormDimensions and the first DisplayData run.
    ''' </summary>
    Private Sub PeformStartupChores()

        SetupToolbarAndMenus()

        Me._SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.QSSDP1)

        ' Set up Status Strip Manager without masterfile date
        Me._SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, _
                                        TELTANORStatusStripMode.TELTANORMenuLogic2, DATA_FORM_MODE.VIEW_DATA)


        ClearDatesOnForm(Me)


        Call PopulateWarrantTypes()
        Call LoadPresets()

    End Sub
    Private Sub LoadPresets()

        With CurrPresets

            If .RetainPresets And Not isZeroDate(.OADate) Then

            End If

        End With

    End Sub

    Private Sub SavePresets()

        With CurrPresets

        End With

    End Sub
    Private Sub ClearPresets()

        CurrPresets.ClearPreset()

    End Sub
    Private Sub PopulateWarrantTypes()


    End Sub
    ''' <summary>
    ''' Each menu item gets the same icon as the toolbar button whose Click handler it shares
    ''' further down, so the pair look alike as well as act alike.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSave.ToolTipText = "Save [F9]"
        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsbDelete.ToolTipText = "Delete [Ctrl + F6]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        'Navigation Icons
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsbPrevious.ToolTipText = "Previous Employee (F5)"
        tsbNext.ToolTipText = "Next Employee (F6)"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        tsbFirst.ToolTipText = "First Employee (Shift + F5)"
        tsbLast.ToolTipText = "Last Employee (Shift + F6)"

        ' The navigation buttons show only their icons; the tooltips above give the direction and
        ' the shortcut key.
        tsbFirst.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbPrevious.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbNext.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbLast.DisplayStyle = ToolStripItemDisplayStyle.Image

        'get employee button
        tsbGetNewEmployee.ToolTipText = "Get Employee [F7]"
        tsbGetNewEmployee.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap

        'Menus
        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24").ToBitmap
        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        tsmGetNewEmployee.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap

    End Sub

    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As System.Exception

        End Try
    End Sub

    Public Sub CloseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picks update or add from _booRecordExists, which the last DisplayData or GetEmployeeData
    ''' set. Returns False, leaving the form dirty, when the server did not confirm the save.
    ''' </summary>
    Public Function SaveData() As Boolean
        ' Set before any server traffic, so toolbar clicks that arrive during the DoEvents wait in
        ' SaveRecords or AddRecords are ignored. The Finally block clears it even on the early
        ' non-numeric return.
        booBtnProcessing = True
        ' Only a Process handler that receives status 3 sets this back to True. A timeout or
        ' status 4 leaves it False.
        _isSaved = False
        Try
            ' Runs pending validation first, so the units box is reformatted by its Validated
            ' handler before its text is checked and serialized.
            Call Me.ValidateChildren()
            ' Empty text is allowed and is sent as eight zeros. Text that IsNumeric rejects, such
            ' as "abc", stops the save with a status message before the server is contacted.
            If qtxtUnitsWorked.Text.Length > 0 AndAlso Not IsNumeric(qtxtUnitsWorked.Text) Then
                DisplayMsg("Units worked must be a number")
                Return False
            End If
            ' SaveRecords and AddRecords build the same leading fields. They differ in option code
            ' (03 or 02) and in whether the export and audit fields come from the screen.
            If _booRecordExists = True Then
                Call SaveRecords()
            Else
                Call AddRecords()
            End If
        Finally
            booBtnProcessing = False
        End Try
        ' A failure keeps the form dirty, so closing or moving to another employee prompts again.
        If Not _isSaved Then
            _isDirty = True
            Return False
        End If
        _isDirty = False   'Forces leaving
        ' Reached only when the server confirmed the save.
        _frmmain.GetEmpMaint()
        Return True
    End Function
    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Public Function ValidateData() As Boolean
        Return True
    End Function

    Friend Property EMPMASK() As String
        Get
            Return _EMPMASK
        End Get
        Set(ByVal value As String)
            _EMPMASK = value
        End Set
    End Property
    Friend ReadOnly Property CurrPresets() As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get
    End Property

#Region "Functional Properties"
    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
            Get
                Return _currReportRequestResponse
            End Get
            Set(ByVal value As ReportLauncher.ReportRequestResponse)
                _currReportRequestResponse = value
            End Set
        End Property
        Public Property CurrOutStandingDate() As Date
            Get
                Return _currOutStandingDate
            End Get
            Private Set(ByVal value As Date)
                _currOutStandingDate = value
            End Set
        End Property
        Public Property CurrWarrantType() As String
            Get
                Return _currWarrantType
            End Get
            Private Set(ByVal value As String)
                _currWarrantType = value
            End Set
        End Property
        Public Property Caller() As Object
            Get
                Return _caller
            End Get
            Private Set(ByVal value As Object)
                _caller = value
            End Set
        End Property
#End Region
#Region "GUI Properties"

    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
            Get
                Return Me._SSManager
            End Get
        End Property
        Public Property CurrReportReqParms() As STTRequestParms
            Get
                Return _currReportReqParms
            End Get
            Private Set(ByVal value As STTRequestParms)
                _currReportReqParms = value
            End Set
        End Property
#End Region
#End Region

    ''' <summary>
    ''' Yes saves, and cancels the close if the server did not confirm. No closes without saving.
    ''' Cancel keeps the form open. Presets and window size are stored only when the close goes
    ''' ahead.
    ''' </summary>
    Private Sub frmSTT020_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Module that checks record and performs save operation.
        '   If user selects yes and save is successful, it allows code to proceed
        '   from here and close form.
        If _isDirty Then
            Dim r As DialogResult = MessageBox.Show("You have unsaved changes in this form. " & _
                                                   "Do you want to save them before closing?", _
                                                   "Save Dialog", _
                                                   MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If r = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf r = Windows.Forms.DialogResult.Yes Then
                Call SaveData()
                If _isSaved = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If  'Check if record is dirty

        If CurrPresets.RetainPresets Then SavePresets()
        ' SaveSettings skips the write when the form is minimized, so the bounds of a minimized
        ' window are never stored.
        SaveSettings()

    End Sub
    Private Sub LoadFormDimensions()
        ' Reads under the key frmEmpMaint, the same key SaveSettings writes on close.
        LoadFormSettings(Me, "frmEmpMaint", 927, 691)
        ValidateFormSizing(Me, 635, 369, 0, 0, -1, -1, -1, -1)
    End Sub
    Private Sub SaveSettings()

        If Me.WindowState <> FormWindowState.Minimized Then
            SaveFormSettings(Me, "frmEmpMaint")
        End If

    End Sub
    ''' <summary>
    ''' A key press handled here clears the status strip message; errors while clearing it are
    ''' ignored.
    ''' </summary>
    Private Sub frmSTT020_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Call DisplayMsg(Nothing)
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub frmSTT020_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        LoadFormDimensions()
        ' The status combo must be bound before DisplayData runs, because SelectedValue can only
        ' pick an item that is already in the bound list.
        LoadHardCodedDropdowns()
        If _Mode = "" Then
            DisplayData(_frmmain.SelectedEmpMaint)
        End If

        ShowControls(Me._repOption)

        booFormLoaded = True
        ' Binding the combo and filling the controls raise the change events that set _isDirty, so
        ' the flag is reset last and the form starts clean.
        _isDirty = False
    End Sub

    ''' <summary>
    ''' Rebuilds dtJobStatus from scratch on each call, so a second call does not duplicate rows.
    ''' The one-letter Value is what DisplayData and ProcessEmployeeData select, and what the record
    ''' builders send as the one-character status field. Returns an empty string.
    ''' </summary>
    Private Function LoadHardCodedDropdowns() As String

        With dtJobStatus
            .Rows.Clear()
            .Columns.Clear()

            .Columns.Add("Value")
            .Columns.Add("Description")

            Dim row As DataRow = .NewRow
            row("Value") = "A"
            row("Description") = "Newly entered record"
            .Rows.Add(row)

            row = .NewRow
            row("Value") = "S"
            row("Description") = "Previously Sent to SCS"
            .Rows.Add(row)

            row = .NewRow
            row("Value") = "C"
            row("Description") = "Changed record"
            .Rows.Add(row)

            row = .NewRow
            row("Value") = "D"
            row("Description") = "To be deleted. Not yet sent to SCS"
            .Rows.Add(row)

            row = .NewRow
            row("Value") = "X"
            row("Description") = "No longer in use; waiting to be deleted. 'Retired'"
            .Rows.Add(row)

        End With

        'bind to combo

        qcmbStatus.DataSource = dtJobStatus
        ' ValueMember makes SelectedValue the one-letter code, which is the status character at
        ' position 13 of every record sent or received.
        qcmbStatus.ValueMember = "Value"
        qcmbStatus.DisplayMember = "Description"

        Return ""

    End Function

    ''' <summary>
    ''' Rebuilds five lookup tables (work calendars, ethnicities, job codes, absence reasons,
    ''' languages) with the same three columns. Each table starts with an all-blank row so a lookup
    ''' can show no selection, then gets one row per source entry. For a code "A1" named "Main",
    ''' Description is "A1 - Main" and DescCode is "Main (A1)". Returns an empty string.
    ''' </summary>
    Private Function BuiltDT() As String
        'WorkCalendar Code
        With dtWorkCalendar
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")   'for report purpose only

            Dim _row As DataRow

            _row = .NewRow()
            _row("Value") = ""
            _row("Description") = ""
            _row("DescCode") = ""

            .Rows.Add(_row)

            _row = .NewRow()

            ' Only the calendar source is checked for Nothing. _EthnicityDictionary, _JobCodes,
            ' _AbsReasonDictionary and _LanguageDictionary must already be loaded before this
            ' runs.
            If Not _WorkCalendar Is Nothing Then

                For Each m_calendar As D_CALENDAR In _WorkCalendar
                    _row = .NewRow()
                    _row("Value") = m_calendar.Calendar
                    _row("Description") = m_calendar.Calendar & " - " & m_calendar.Name
                    _row("DescCode") = m_calendar.Name & " (" & m_calendar.Calendar & ")"

                    .Rows.Add(_row)
                Next
            End If

        End With

        'Ethnicity
        With dtEthnicType
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")   'for report purpose only

            Dim _row As DataRow

            _row = .NewRow()
            _row("Value") = ""
            _row("Description") = ""
            _row("DescCode") = ""

            .Rows.Add(_row)

            _row = .NewRow()

            For Each _ethnicEntry As KeyValuePair(Of String, IMasterfileRetriever) In _EthnicityDictionary
                ' DirectCast requires every value in the dictionary to be an M_ETHNIC; any other
                ' IMasterfileRetriever throws InvalidCastException. The absence reason and
                ' language loops below follow the same rule with their own types.
                Dim _ethnic As M_ETHNIC = DirectCast(_ethnicEntry.Value, M_ETHNIC)
                _row = .NewRow()
                _row("Value") = _ethnic.Code
                _row("Description") = _ethnic.Code & " - " & _ethnic.Name
                _row("DescCode") = _ethnic.Name & " (" & _ethnic.Code & ")"
                .Rows.Add(_row)
            Next

        End With

        'Job Code
        With dtJobCode
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")   'for report purpose only

            Dim _row As DataRow

            _row = .NewRow()
            _row("Value") = ""
            _row("Description") = ""
            _row("DescCode") = ""

            .Rows.Add(_row)

            _row = .NewRow()

            For Each m_jobCode As M_JOB_CODE In _JobCodes
                _row = .NewRow()
                _row("Value") = m_jobCode.Code
                _row("Description") = m_jobCode.Code & " - " & m_jobCode.Name
                _row("DescCode") = m_jobCode.Name & " (" & m_jobCode.Code & ")"
                .Rows.Add(_row)
            Next

        End With
        'Absence Reason
        With dtAbsenceReason
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")   'for report purpose only

            Dim _row As DataRow

            _row = .NewRow()
            _row("Value") = ""
            _row("Description") = ""
            _row("DescCode") = ""

            .Rows.Add(_row)

            _row = .NewRow()

            For Each _absReasonEntry As KeyValuePair(Of String, IMasterfileRetriever) In _AbsReasonDictionary
                Dim _absReason As M_ABS_REASON = DirectCast(_absReasonEntry.Value, M_ABS_REASON)
                _row = .NewRow()
                _row("Value") = _absReason.Code
                _row("Description") = _absReason.Code & " - " & _absReason.Name
                _row("DescCode") = _absReason.Name & " (" & _absReason.Code & ")"
                .Rows.Add(_row)
            Next

        End With
        'Language
        With dtLanguage
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")   'for report purpose only

            Dim _row As DataRow

            _row = .NewRow()
            _row("Value") = ""
            _row("Description") = ""
            _row("DescCode") = ""

            .Rows.Add(_row)

            _row = .NewRow()

            For Each _langEntry As KeyValuePair(Of String, IMasterfileRetriever) In _LanguageDictionary
                Dim _lang As M_LANGUAGE = DirectCast(_langEntry.Value, M_LANGUAGE)
                _row = .NewRow()
                _row("Value") = _lang.Code
                _row("Description") = _lang.Code & " - " & _lang.Name
                _row("DescCode") = _lang.Name & " (" & _lang.Code & ")"
                .Rows.Add(_row)
            Next

        End With
        Return ""
    End Function

    Private Sub SubstituteToControls(ByVal dsub As D_SUBSTITUTE)

    End Sub

#End Region

    ''' <summary>
    ''' The Save button and its menu item share this handler. It is ignored while another save or
    ''' delete is waiting on the server.
    ''' </summary>
    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click, tsmSaveReportPreset.Click
        If Not booBtnProcessing Then
            Call SaveData()
        End If
    End Sub
    ''' <summary>
    ''' Closes whether or not the save succeeded. After a failed save _isDirty is still True, so
    ''' FormClosing asks again before the form goes.
    ''' </summary>
    Private Sub tsbSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveClose.Click, tsmSaveClose.Click
        If Not booBtnProcessing Then
            SaveData()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Validates pending edits so the record sent matches the screen, then deletes. The guard is
    ''' cleared only after DeleteRecords returns from its wait loop.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click, tsmDelete.Click
        If Not booBtnProcessing Then
            booBtnProcessing = True
            Call Me.ValidateChildren()
            DeleteRecords()
            booBtnProcessing = False
        End If
    End Sub


    ''' <summary>
    ''' Deletes using the same fixed-width record that SaveRecords builds, under option 04. It makes
    ''' three sends: one with an empty payload, one with the record, and a final empty send after
    ''' ProcessDelete and HandleTimeout are attached. It then spins until one of those clears
    ''' _IsProcessing. The outcome shows only through the status message and _isSaved; the return
    ''' value is always True.
    ''' </summary>
    Public Function DeleteRecords() As Boolean
        Dim strDD As String
        Dim strValue As String = ""
        'get the record that should be pre-populated for delete
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        Dim cmdInfo As New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "04", "01", "N", strValue)
        cmdInfo.NumberOfRecords = "0001"
        cmdInfo.RecordSize = "140"  'length of data record send to server
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        '**Get the string for the rest of the record

        'dist,ssn
        strValue = (CurrentEmployee.District).PadLeft(3, "0")
        ' Record layout, counting from 1: district 1-3, SSN 4-12, status 13, access ID 14-22,
        ' calendar code 23-38, budget code 39-83, units 84-91, exported ID 92-99, date 100-107,
        ' time 108-115, audit ID 116-123, date 124-131, time 132-139. These are the offsets
        ' ProcessEmployeeData reads. The SSN is appended unpadded and must be nine characters.
        ' PadLeft and PadRight only widen, never cut, so any over-long value shifts every later
        ' field.
        strValue = strValue & (CurrentEmployee.SSN)
        'status
        strValue &= qcmbStatus.SelectedValue.ToString
        'accessID
        strValue = strValue & (qtxtEmpAccessID.Text).PadLeft(9, "0")
        'Calender Code
        strValue = strValue & (qtxtCalCode.Text).PadRight(16, " ")
        'Budget Code
        strValue = strValue & (qtxtBudgetCode.Text).PadRight(45, " ")
        'Sub Worked Units
        If qtxtUnitsWorked.Text.Length > 0 Then

            ' Units are sent as a whole number of hundredths padded to eight digits: "12.5"
            ' becomes 1250, then "00001250". CInt rounds half to even, so "1.005" becomes 100.
            ' Text CDec cannot parse, or a product beyond Integer range, falls back to eight
            ' zeros.
            Dim hundredths As Integer
            Try
                hundredths = CInt(CDec(qtxtUnitsWorked.Text) * 100)
                strValue = strValue & (hundredths.ToString).PadLeft(8, "0")
            Catch ex As Exception
                strValue = strValue & ("00000000")
            End Try

        Else
            strValue = strValue & ("00000000")
        End If
        'Exported ID
        strValue = strValue & (qtxtExportedID.Text).PadRight(8, " ")
        'Exported Date
        If qtxtExportedDate.Text <> "" Then
            ' getCCYYMMDDStringFromDate gives the eight-digit century-year-month-day form; an
            ' empty box sends eight zeros instead. Text CDate cannot parse throws here, outside
            ' any Try.
            strValue = strValue & modGlobal.getCCYYMMDDStringFromDate(CDate(qtxtExportedDate.Text))
        Else
            strValue = strValue & "00000000"
        End If

        'Exported Time
        strDD = qtxtExportedTime.Text.ToString
        ' Removes the separators and pads to eight with zeros. "10:30:15" becomes "10301500", and
        ' "10:30:15.25" becomes "10301525" once the second Replace drops the dot. Text longer than
        ' eight characters is not cut.
        strDD = strDD.Replace(":", "").PadRight(8, "0")
        strDD = strDD.Replace(".", "").PadRight(8, "0")
        strValue = strValue & strDD
        'Audit ID
        strValue = strValue & (qtxtAuditID.Text).PadRight(8, " ")
        'Audit Date
        If qtxtAuditDate.Text <> "" Then
            strValue = strValue & modGlobal.getCCYYMMDDStringFromDate(CDate(qtxtAuditDate.Text))
        Else
            strValue = strValue & "00000000"
        End If

        'Audit Time
        strDD = qtxtAuditTime.Text.ToString
        strDD = strDD.Replace(":", "").PadRight(8, "0")
        strDD = strDD.Replace(".", "").PadRight(8, "0")
        strValue = strValue & strDD

        ' Second send, carrying the built record. NumberOfRecords and RecordSize are set again
        ' because cmdInfo is a new object.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        cmdInfo = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "04", "02", "N", strValue)
        cmdInfo.NumberOfRecords = "0001"
        cmdInfo.RecordSize = "140"  'length of data record send to server
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With



        ' Third send. The payload is cleared and the handlers are attached before SendCommand, so
        ' no reply to this send goes unhandled.
        strValue = ""
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        cmdInfo = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "04", "03", "N", strValue)

        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        ' Keeps the message loop running until ProcessDelete or HandleTimeout clears
        ' _IsProcessing. When called from tsbDelete_Click, booBtnProcessing keeps toolbar clicks
        ' from starting another sequence meanwhile.
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        Return True
    End Function


    ''' <summary>
    ''' Ignores messages for other commands or options. Statuses 1 and 2 keep the wait going. Status
    ''' 3 marks success and status 4 reports an error; both detach this form's handlers and end the
    ''' wait.
    ''' </summary>
    Private Sub ProcessDelete(ByVal sender As System.Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "09" AndAlso MH.strOption = "04" Then
            Select Case CInt(MH.strStatus)
                Case 1
                    _IsProcessing = True
                Case 2
                    _IsProcessing = True
                Case 3  '03
                    'remove our event handlers
                    remDatabaseEventHandles()

                    ' _isSaved is shared with the save paths, so a confirmed delete sets it as
                    ' well.
                    _isSaved = True
                    DisplayMsg("Record deleted")

                    _IsProcessing = False

                Case 4  '04
                    remDatabaseEventHandles()
                    _IsProcessing = False
                    DisplayMsg("Error deleting records")

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Raised by the socket callback when the server does not answer. It detaches every handler
    ''' this form may have attached, for all four sequences, and clears _IsProcessing so whichever
    ''' DoEvents loop is waiting ends. _isSaved stays False, so SaveData treats the save as not done
    ''' and keeps the form dirty.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As System.Object)
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeData
        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmployeeData

        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' Detaches the save, add and delete handlers and the timeout handler once a sequence finishes;
    ''' ProcessEmployeeData removes the lookup handlers itself. Each removal is wrapped on its own,
    ''' so an exception in one does not skip the rest.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Update path. It uses the same three-send pattern and record layout as DeleteRecords under
    ''' option 03, and ProcessSaveRecords decides the result. The export and audit fields come from
    ''' the screen, so an update resends the stamps shown.
    ''' </summary>
    Public Function SaveRecords() As Boolean
        Dim strDD As String
        Dim strValue As String = ""
        'get the record that should be pre-populated for save
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        Dim cmdInfo As New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "03", "01", "N", strValue)
        cmdInfo.NumberOfRecords = "0001"
        cmdInfo.RecordSize = "140"  'length of data record send to server
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With


        'save the record   09,03,02

        '**Get the string for the rest of the record

        'dist,ssn
        strValue = (CurrentEmployee.District).PadLeft(3, "0")
        ' Same layout as in DeleteRecords. The SSN is appended unpadded after the three-character
        ' district and must be nine characters for the later offsets to line up.
        strValue = strValue & (CurrentEmployee.SSN)
        'status
        strValue &= qcmbStatus.SelectedValue.ToString
        'accessID
        strValue = strValue & (qtxtEmpAccessID.Text).PadLeft(9, "0")
        'Calender Code
        strValue = strValue & (qtxtCalCode.Text).PadRight(16, " ")
        'Budget Code
        strValue = strValue & (qtxtBudgetCode.Text).PadRight(45, " ")
        'Sub Worked Units
        If qtxtUnitsWorked.Text.Length > 0 Then

            Dim hundredths As Integer
            Try
                ' Hundredths again: "7.25" gives 725, sent as "00000725". SaveData has already
                ' rejected non-numeric text before calling here.
                hundredths = CInt(CDec(qtxtUnitsWorked.Text) * 100)
                strValue = strValue & (hundredths.ToString).PadLeft(8, "0")
            Catch ex As Exception
                strValue = strValue & ("00000000")
            End Try

        Else
            strValue = strValue & ("00000000")
        End If
        'Exported ID
        strValue = strValue & (qtxtExportedID.Text).PadRight(8, " ")
        'Exported Date
        If qtxtExportedDate.Text <> "" Then
            strValue = strValue & modGlobal.getCCYYMMDDStringFromDate(CDate(qtxtExportedDate.Text))
        Else
            strValue = strValue & "00000000"
        End If

        'Exported Time
        strDD = qtxtExportedTime.Text.ToString
        strDD = strDD.Replace(":", "").PadRight(8, "0")
        strDD = strDD.Replace(".", "").PadRight(8, "0")
        strValue = strValue & strDD
        'Audit ID
        strValue = strValue & (qtxtAuditID.Text).PadRight(8, " ")
        'Audit Date
        If qtxtAuditDate.Text <> "" Then
            strValue = strValue & modGlobal.getCCYYMMDDStringFromDate(CDate(qtxtAuditDate.Text))
        Else
            strValue = strValue & "00000000"
        End If

        'Audit Time
        strDD = qtxtAuditTime.Text.ToString
        strDD = strDD.Replace(":", "").PadRight(8, "0")
        strDD = strDD.Replace(".", "").PadRight(8, "0")
        strValue = strValue & strDD

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        cmdInfo = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "03", "02", "N", strValue)
        cmdInfo.NumberOfRecords = "0001"
        cmdInfo.RecordSize = "140"  'length of data record send to server
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        'receive the comment  09,03,03
        strValue = ""
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        cmdInfo = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "03", "03", "N", strValue)

        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        ' Waits for ProcessSaveRecords or HandleTimeout to clear _IsProcessing.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' When SaveData is the caller, it then replaces _isDirty according to _isSaved, so this
        ' value does not outlast that call.
        _isDirty = True
        Return True
    End Function


    ''' <summary>
    ''' Statuses 1 and 2 keep the wait going. Status 3 sets _isSaved and status 4 reports an error;
    ''' both detach the handlers and end the wait. Messages for other commands or options are
    ''' ignored.
    ''' </summary>
    Private Sub ProcessSaveRecords(ByVal sender As System.Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "09" AndAlso MH.strOption = "03" Then
            Select Case CInt(MH.strStatus)
                Case 1
                    _IsProcessing = True
                Case 2
                    _IsProcessing = True
                Case 3  '03
                    'remove our event handlers
                    remDatabaseEventHandles()

                    _isSaved = True
                    DisplayMsg("Update complete")

                    _IsProcessing = False

                Case 4  '04
                    remDatabaseEventHandles()

                    _IsProcessing = False
                    DisplayMsg("Error updating records")

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Add path under option 02, with the same three-send pattern and leading fields as
    ''' SaveRecords. A new record never carries export or audit stamps: the IDs go out as eight
    ''' spaces and the dates and times as eight zeros, whatever the screen shows.
    ''' </summary>
    Public Function AddRecords() As Boolean
        Dim strValue As String = ""
        'get the record that should be pre-populated for add
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        Dim cmdInfo As New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "02", "01", "N", strValue)
        cmdInfo.NumberOfRecords = "0001"
        cmdInfo.RecordSize = "140"  'length of data record send to server
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With


        'add the record   09,02,02

        '**Get the string for the rest of the record

        'dist,ssn
        strValue = (CurrentEmployee.District).PadLeft(3, "0")
        strValue = strValue & (CurrentEmployee.SSN)
        'status
        strValue &= qcmbStatus.SelectedValue.ToString
        'accessID
        strValue = strValue & (qtxtEmpAccessID.Text).PadLeft(9, "0")
        'Calender Code
        strValue = strValue & (qtxtCalCode.Text).PadRight(16, " ")
        'Budget Code
        strValue = strValue & (qtxtBudgetCode.Text).PadRight(45, " ")
        'Sub Worked Units
        If qtxtUnitsWorked.Text.Length > 0 Then

            Dim hundredths As Integer
            Try
                hundredths = CInt(CDec(qtxtUnitsWorked.Text) * 100)
                strValue = strValue & (hundredths.ToString).PadLeft(8, "0")
            Catch ex As Exception
                strValue = strValue & ("00000000")
            End Try

        Else
            strValue = strValue & ("00000000")
        End If
        'Exported ID
        strValue = strValue & Space(8)
        'Exported Date
        strValue = strValue & "00000000"
        'Exported Time
        strValue = strValue & "00000000"
        'Audit ID
        strValue = strValue & Space(8)
        'Audit Date
        strValue = strValue & "00000000"
        'Audit Time
        strValue = strValue & "00000000"
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        cmdInfo = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "02", "02", "N", strValue)
        cmdInfo.NumberOfRecords = "0001"
        cmdInfo.RecordSize = "140"  'length of data record send to server
        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        'receive the comment  09,02,03
        strValue = ""
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        cmdInfo = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "09", "02", "03", "N", strValue)

        _IsProcessing = True
        With EntryPoint._MySocketProxy
            .CommandInfo = cmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' As with SaveRecords, SaveData replaces this from _isSaved when it is the caller.
        _isDirty = False   'Forces leaving
        Return True
    End Function

    ''' <summary>
    ''' Same status handling as ProcessSaveRecords, filtered to option 02. Success shows the same
    ''' "Update complete" message as an update.
    ''' </summary>
    Private Sub ProcessAddRecords(ByVal sender As System.Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "09" AndAlso MH.strOption = "02" Then
            Select Case CInt(MH.strStatus)
                Case 1
                    _IsProcessing = True
                Case 2
                    _IsProcessing = True
                Case 3  '03
                    'remove our event handlers
                    remDatabaseEventHandles()

                    _isSaved = True
                    DisplayMsg("Update complete")

                    _IsProcessing = False

                Case 4  '04
                    remDatabaseEventHandles()
                    _IsProcessing = False
                    DisplayMsg("Error adding records")

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Looks up the stored record for CurrentEmployee and fills the screen through
    ''' ProcessEmployeeData, blocking on DoEvents until that handler or HandleTimeout ends the wait.
    ''' _booRecordExists is reset first, so it ends True only if a record arrived. Returns an empty
    ''' string.
    ''' </summary>
    Public Function GetEmployeeData() As String

        Dim strSend As String = ""

        ' _booMetaDataSetup is set after the main form's SetupMetaData, so that setup runs only
        ' while the flag is still False.
        If _booMetaDataSetup = False Then
            _frmmain.SetupMetaData()
            _booMetaDataSetup = True
        End If
        _booRecordExists = False
        ' The key is the district padded to three and the SSN padded to nine, both with zeros:
        ' district "5" and SSN "1234" give "005000001234".
        strSend = CurrentEmployee.District.PadLeft(3, "0")
        strSend = strSend & CurrentEmployee.SSN.PadLeft(9, "0")

        '****This section gets the employee data


        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        ' Handlers are attached before the send so the first reply cannot arrive unhandled.
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeData
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmployeeData
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")  'SERVER INCLUDED!
        With EntryPoint._MySocketProxy
            ' A single send whose payload is the key, unlike the three-step save, add and delete
            ' sequences.
            .SendCommand(New ServerCommandInfo(.TaskInfo, "09", "01", "00", "Y", strSend))
        End With

        ' Ends only when ProcessEmployeeData sees "03" or "04" or HandleTimeout fires; "01"
        ' replies keep it waiting.
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        '*****End employee data section
        Return ""
    End Function
    ''' <summary>
    ''' Acts on the status code alone. On "02" it parses the record at the fixed offsets the save
    ''' paths write and marks the record as existing. "03" and "04" detach the lookup and timeout
    ''' handlers and end the wait.
    ''' </summary>
    Public Sub ProcessEmployeeData(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)

        Select Case MH.strStatus
            Case "01" 'Server did not end code
                ' Leaves the screen as it is; the wait continues.
                Exit Sub
            Case "02" 'Records received
                'INFO 1
                qtxtEmpAccessID.Text = Mid(strInfo, 14, 9)

                'INFO 2
                'status
                Try
                    ' The status is the single character at position 13. Any exception from
                    ' setting a code is swallowed, so the rest of the record still loads.
                    qcmbStatus.SelectedValue = Mid(strInfo, 13, 1)
                Catch ex As Exception

                End Try

                'Calendar Code
                qtxtCalCode.Text = Trim(Mid(strInfo, 23, 16))

                'Budget Code
                qtxtBudgetCode.Text = Trim(Mid(strInfo, 39, 45))

                'Work Units
                qtxtUnitsWorked.Text = FormatNumber(((CType(Mid(strInfo, 84, 8), Decimal) / 100).ToString), 2)

                'if exported id is entered
                If Trim(Mid(strInfo, 92, 8)) <> "" Then
                    ' Export stamps are copied only when the ID at 92-99 is not blank. The date at
                    ' 100-107 is converted from century-year-month-day to MM/dd/yyyy, and the time
                    ' at 108-115 goes through FormatTimeString. The units read above are
                    ' hundredths, so "00001250" shows as 12.50.
                    qtxtExportedID.Text = Mid(strInfo, 92, 8)
                    qtxtExportedDate.Text = getDateFromCCYYMMDDString(Mid(strInfo, 100, 8)).ToString("MM/dd/yyyy")
                    qtxtExportedTime.Text = FormatTimeString(Mid(strInfo, 108, 8))

                End If 'EXPORT CHECK

                'if audit id is entered

                If Trim(Mid(strInfo, 116, 8)) <> "" Then
                    ' Audit stamps follow the same rule at 116-139; a blank audit ID leaves these
                    ' fields as ClearScreen left them.
                    qtxtAuditID.Text = Mid(strInfo, 116, 8)
                    qtxtAuditDate.Text = getDateFromCCYYMMDDString(Mid(strInfo, 124, 8)).ToString("MM/dd/yyyy")
                    qtxtAuditTime.Text = FormatTimeString(Mid(strInfo, 132, 8))
                End If 'AUDIT CHECK

                ' Only a received record sets this. A lookup that ends in "03" or "04" without one
                ' leaves the employee treated as new.
                _booRecordExists = True
            Case "03"  'Last record already received
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeData
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmployeeData
                RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

                _IsProcessing = False
            Case "04"  'Error
                RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmployeeData
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmployeeData
                RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

                _IsProcessing = False
        End Select

    End Sub

    ''' <summary>
    ''' One handler serves four boxes. Any text change, including one made by code while a record is
    ''' displayed, marks the form dirty; the display routines reset the flag afterwards.
    ''' </summary>
    Private Sub qtxtUnitsWorked_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtxtUnitsWorked.TextChanged, qtxtBudgetCode.TextChanged, qtxtCalCode.TextChanged, qtxtEmpAccessID.TextChanged
        _isDirty = True
    End Sub

    ''' <summary>
    ''' Leaving the units box normalizes it to two decimals, so "12.5" becomes "12.50". Text
    ''' FormatNumber cannot convert stays as typed, and SaveData then refuses it. A changed text
    ''' raises TextChanged, which marks the form dirty.
    ''' </summary>
    Private Sub qtxtUnitsWorked_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtxtUnitsWorked.Validated
        Try
            If qtxtUnitsWorked.Text.Length > 0 Then
                qtxtUnitsWorked.Text = FormatNumber((qtxtUnitsWorked.Text), 2)
            End If
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub tsbFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFirst.Click, tsmFirst.Click
        ShowFirstEmployee()
    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrevious.Click, tsmPrevious.Click
        ShowPreviousEmployee()
    End Sub

    Private Sub tsbNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNext.Click, tsmNext.Click
        ShowNextEmployee()
    End Sub

    Private Sub tsbLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLast.Click, tsmLast.Click
        ShowLastEmployee()
    End Sub
    ''' <summary>
    ''' Validates pending edits first and keeps the form disabled while the prompt and any save run.
    ''' Yes saves and stays put if the server did not confirm. No drops the edits by clearing
    ''' _isDirty. Cancel stays on the current record. The main form then moves its grid to the first
    ''' row, and that row is displayed.
    ''' </summary>
    Private Sub ShowFirstEmployee()
        If Me.ValidateChildren Then
            Me.Enabled = False
            If _isDirty Then
                Dim r As DialogResult = MessageBox.Show("You have unsaved changes in this form. " & _
                                                      "Do you want to save them before continuing?", _
                                                      "Save Dialog", _
                                                      MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If r = Windows.Forms.DialogResult.Yes Then
                    Dim blnSaveDataReturn As Boolean
                    blnSaveDataReturn = SaveData()
                    If blnSaveDataReturn = False Then
                        'do not continue
                        Me.Enabled = True
                        Exit Sub
                    End If
                ElseIf r = Windows.Forms.DialogResult.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    _isDirty = False
                End If
            End If

            ' DisplayData returns at once for a Nothing row, so the current record stays on screen
            ' when the main form returns none.
            DisplayData(_frmmain.ChangeEmpMaintGridRow("First"))
            Me.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Same prompt and save rules as ShowFirstEmployee, asking the main form for the previous grid
    ''' row.
    ''' </summary>
    Private Sub ShowPreviousEmployee()

        Dim r As DialogResult
        Dim blnSaveDataReturn As Boolean
        If _isDirty Then

            r = MessageBox.Show("You have unsaved changes in this form. " & _
                                                  "Do you want to save them before continuing?", _
                                                  "Save Dialog", _
                                                  MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If r = Windows.Forms.DialogResult.Yes Then
                blnSaveDataReturn = SaveData()
                If blnSaveDataReturn = False Then
                    'do not continue
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf r = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                _isDirty = False
            End If
        End If

        DisplayData(_frmmain.ChangeEmpMaintGridRow("Previous"))
        Me.Enabled = True


    End Sub


    ''' <summary>
    ''' Same prompt and save rules as ShowFirstEmployee, asking the main form for the last grid row.
    ''' </summary>
    Private Sub ShowLastEmployee()

        Dim r As DialogResult
        Dim blnSaveDataReturn As Boolean
        If _isDirty Then

            r = MessageBox.Show("You have unsaved changes in this form. " & _
                                                  "Do you want to save them before continuing?", _
                                                  "Save Dialog", _
                                                  MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If r = Windows.Forms.DialogResult.Yes Then
                blnSaveDataReturn = SaveData()
                If blnSaveDataReturn = False Then
                    'do not continue
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf r = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                _isDirty = False
            End If
        End If

        DisplayData(_frmmain.ChangeEmpMaintGridRow("Last"))
        Me.Enabled = True

    End Sub


    ''' <summary>
    ''' Same prompt and save rules as ShowFirstEmployee, asking the main form for the next grid row.
    ''' </summary>
    Private Sub ShowNextEmployee()

        Dim r As DialogResult
        Dim blnSaveDataReturn As Boolean

        If _isDirty Then

            r = MessageBox.Show("You have unsaved changes in this form. " & _
                                                  "Do you want to save them before continuing?", _
                                                  "Save Dialog", _
                                                  MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If r = Windows.Forms.DialogResult.Yes Then
                blnSaveDataReturn = SaveData()
                If blnSaveDataReturn = False Then
                    'do not continue
                    Me.Enabled = True
                    Exit Sub
                End If
            ElseIf r = Windows.Forms.DialogResult.Cancel Then
                Me.Enabled = True
                Exit Sub
            Else
                _isDirty = False
            End If

        End If

        DisplayData(_frmmain.ChangeEmpMaintGridRow("Next"))
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows a grid row passed in by the main form. The row must carry every column read below. The
    ''' screen is cleared first so export and audit fields skipped for this row do not keep the
    ''' previous employee's values. The row is treated as an existing record, so Delete is enabled
    ''' and a save sends an update.
    ''' </summary>
    Private Function DisplayData(ByVal row As DataRow) As String

        If row Is Nothing Then
            Return ""
        End If

        'First clear screen, then display data.
        ClearScreen()
        CurrentEmpMaint = row
        mskSSN1.Text = row("SSN").ToString

        'Emp name info
        CurrentEmployee = Employee.ToStructure(Employee.GetEmployeeFromString(row("PerPay").ToString(), row("District").ToString(), (row("SSN").ToString)))

        ' CurrentEmployee has just been rebuilt from the row's PerPay, District and SSN columns;
        ' it supplies both the key and the name shown here.
        qtxtEmpName.Text = Employee.getDisplayedName(CurrentEmployee)

        qtxtEmpAccessID.Text = row("Access ID").ToString
        Try
            qcmbStatus.SelectedValue = row("Status").ToString
        Catch ex As Exception

        End Try

        qtxtCalCode.Text = row("Calendar Code").ToString
        qtxtBudgetCode.Text = row("Budget Code").ToString
        ' A stored "12.5" shows as "12.50". An empty or non-numeric value throws here, since the
        ' conversion is not inside a Try.
        qtxtUnitsWorked.Text = FormatNumber(CType(row("Sub WOrk Units").ToString, Decimal), 2)

        'if exported id is entered
        If (row("ExpID").ToString) <> "" Then
            qtxtExportedID.Text = row("ExpID").ToString
            ' ExpDate is read as century-year-month-day and shown as MM/dd/yyyy, the text
            ' SaveRecords later parses back with CDate.
            qtxtExportedDate.Text = getDateFromCCYYMMDDString(row("ExpDate").ToString).ToString("MM/dd/yyyy")
            qtxtExportedTime.Text = FormatTimeString(row("ExpTime").ToString)
        End If 'EXPORT CHECK

        'if audit id is entered
        If (row("AuditAddID").ToString <> "") Then
            qtxtAuditID.Text = row("AuditAddID").ToString
            qtxtAuditDate.Text = getDateFromCCYYMMDDString(row("AuditAddDate").ToString).ToString("MM/dd/yyyy")
            qtxtAuditTime.Text = FormatTimeString(row("AuditAddTime").ToString)
        End If 'AUDIT CHECK
        _booRecordExists = True
        'no change here. Once data (or record) does not exists, cmdDelete will no longer be enabled
        If _booRecordExists = False Then
            tsmDelete.Enabled = False
            tsbDelete.Enabled = False
            qcmbStatus.SelectedValue = "A"
        Else
            tsmDelete.Enabled = True
            tsbDelete.Enabled = True
        End If

        Me.Activate()

        ' Filling the controls fired the change handlers, so the flag is reset last.
        _isDirty = False   'Forces leaving
        Return ""

    End Function
    ''' <summary>
    ''' Shows an employee chosen outside the grid and fetches that employee's stored record from the
    ''' server through GetEmployeeData. An employee whose FName is Nothing leaves the screen
    ''' untouched.
    ''' </summary>
    Private Function DisplayData(ByVal emp As Employee.EMP_DATA) As String

        If emp.FName Is Nothing Then
            Return ""
        End If


        'First clear screen, then display data.
        ClearScreen()
        CurrentEmployee = emp
        mskSSN1.Text = CurrentEmployee.SSN



        qtxtEmpName.Text = Employee.getDisplayedName(CurrentEmployee)
        ' Blocks until the lookup ends. Its outcome sets _booRecordExists, which is read just
        ' below.
        Me.GetEmployeeData()
        'no change here. Once data (or record) does not exists, cmdDelete will no longer be enabled
        If _booRecordExists = False Then
            tsmDelete.Enabled = False
            tsbDelete.Enabled = False
            ' No stored record: Delete is disabled and the status defaults to "A", listed as a
            ' newly entered record. The next save then goes down the add path.
            qcmbStatus.SelectedValue = "A"
        Else
            tsmDelete.Enabled = True
            tsbDelete.Enabled = True
        End If
        _isDirty = False   'Forces leaving
        Return ""


    End Function

    ''' <summary>
    ''' Blanks every field DisplayData may fill and returns an empty string. Each reset can raise
    ''' the change handlers and set _isDirty, which the display routines clear at their end.
    ''' </summary>
    Private Function ClearScreen() As String

        mskSSN1.Text = ""
        qtxtAuditDate.Text = ""
        qtxtAuditID.Text = ""
        qtxtAuditTime.Text = ""
        qtxtBudgetCode.Text = ""
        qtxtCalCode.Text = ""
        qtxtEmpAccessID.Text = ""
        qtxtEmpName.Text = ""
        qtxtExportedDate.Text = ""
        qtxtExportedID.Text = ""
        qtxtExportedTime.Text = ""
        qtxtUnitsWorked.Text = ""
        qcmbStatus.SelectedValue = ""
        Return ""

    End Function

    ''' <summary>
    ''' Fires on binding and on every selection made by code, not only on user choices. That is why
    ''' _isDirty is reset after loading and after displaying.
    ''' </summary>
    Private Sub qcmbStatus_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbStatus.SelectedValueChanged
        _isDirty = True
    End Sub

    ''' <summary>
    ''' Asks the user for an employee through Employee.GetEmployeeByID; Nothing ends the handler.
    ''' The main form imports the choice, and its SelectedEmployee is then displayed. The form is
    ''' disabled while that runs, and on error it is re-enabled and the message goes to the status
    ''' strip.
    ''' </summary>
    Private Sub tsbGetNewEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGetNewEmployee.Click, tsmGetNewEmployee.Click
        Try
            Dim _emp As Employee = Employee.GetEmployeeByID(Me, e)
            If _emp Is Nothing Then Exit Sub 'Form not loaded

            EntryPoint._mainForm.ImportEmployee(sender, e, _emp)
            Me.Enabled = False
            DisplayData(_frmmain.SelectedEmployee)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            DisplayMsg(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Runs when the SSN box loses focus with a value different from the current employee's. It
    ''' waits out any search already running, then searches and displays the first match. Errors are
    ''' swallowed, and Finally always releases _IsSearching, so a failed search still lets the next
    ''' one start.
    ''' </summary>
    Private Sub mskSSN1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskSSN1.Validated
            If mskSSN1.Text <> CurrentEmployee.SSN Then ' Search new SSN if it's different from the current one

                Try
                    While _IsSearching
                        Application.DoEvents()
                    End While

                    _IsSearching = True
                DisplayData(GetEmployeeRecord(mskSSN1.Text))
                Catch ex As Exception

                Finally
                    _IsSearching = False
                End Try

                End If
    End Sub

    ''' <summary>
    ''' Searches by SSN in the main form's selected district and the user's fiscal year, for both
    ''' genders. It returns active employees only, unless the main form's terminated box is checked.
    ''' A district must be selected, since SelectedItem.ToString is called directly. The progress
    ''' display is closed in both branches.
    ''' </summary>
    Private Function GetEmployeeRecord(ByVal ID As String) As Employee.EMP_DATA
        Dim SearchSpecs As Employee.EMPLOYEE_SEARCH_SPEC
        Dim _arrEmpTemp() As Employee = Nothing 'Employee array to hold different types of employees

        'Search for the correct employee and displays the corresponding data
        'Criteria for the search - search type is 'Advanced'

        With SearchSpecs
            .District = EntryPoint._mainForm.cboDistricts.SelectedItem.ToString
            .Gender = GENDERINFO.Male_or_Female
            .FiscalYear = TELTANORClass.UserYear
            .Value = mskSSN1.Text
            .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            .SearchType = Employee.EMP_SEARCH_TYPE.Advanced
            .TermFlag = CType(IIf(EntryPoint._mainForm.chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly), Employee.EMP_TERM_FLAG)
        End With

        ' Lets pending UI messages run before the search blocks.
        Application.DoEvents()

        Dim m_employees() As Employee.EMP_DATA = Employee.Search(EntryPoint._MySocketProxy, SearchSpecs)
        'Stores array into collection object

        If Not m_employees Is Nothing Then

            ' Bound Length - 1 gives exactly one slot per result. Every result is converted, but
            ' only index 0 is returned, so with several matches the rest are dropped.
            ReDim _arrEmpTemp(m_employees.Length - 1)
            Dim i As Integer = 0

            'Transfer records from m_employees to _arrEmpTemp
            For Each empData As Employee.EMP_DATA In m_employees
                _arrEmpTemp(i) = Employee.FromStructure(empData)
                i = i + 1   'needed to count records for next indexing
            Next

            TELTANORGlobal.CloseProgress()

            GetEmployeeRecord = Employee.ToStructure(_arrEmpTemp(0))

        Else 'No employees found
            TELTANORGlobal.CloseProgress()

            GetEmployeeRecord = Nothing
        End If
    End Function

    ''' <summary>
    ''' Report request parameters for the report launcher. Only the fields appended in ToString
    ''' reach the output; MonthYear, YTD, PayrollCycleCode, SummaryFlag, AddFiscalYear, SSN and Date
    ''' are held but not written.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms
        ''' <summary>
        ''' Used as the StringBuilder capacity and, less 124, as the length of the trailing filler:
        ''' 4000 - 124 = 3876.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        Private _ReportOption As frmEmpMaint.ReportTitleOption
        Private _Date As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _MonthYear As String = "    "
        Private _YTD As String = "N"
        Private _PayrollCycleCode As String = "   "
        Private _SummaryFlag As String = " "
        Private _AddFiscalYear As String = "N"
        Private _SSN As String = "       "
        Private _ssnMask As String

        ''' <summary>
        ''' The 3876 spaces appended last by ToString; setting Rfu replaces them.
        ''' </summary>
        Private _rfu As String = Space(SIZE - 124)

        Sub New()

        End Sub
        ''' <summary>
        ''' Only the district, fiscal year, date and site number are stored. The other arguments do not change
        ''' the request.
        ''' </summary>
        Sub New(ByVal dist As String, _
                ByVal fy As String, _
                ByVal osDate As Date, _
                ByVal warrantType As String, _
                Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.Date = osDate
            Me.SiteNumber = siteNumber
        End Sub
        ''' <summary>
        ''' Appends in order: district at width 3 with "0" fill, the year from getFullYear(FY),
        ''' SiteNumber as is, StreamFile at width 30 with space fill, district again at width 2, FY
        ''' as is, and the numeric ReportOption ("10" for SUB_TEACH_ASSN_UPDATE). Then come the
        ''' title from GetReportTitle at width 50 and the filler. Year, site, FY and option have no
        ''' fixed width, so if any of them changes length, every later field moves.
        ''' </summary>
        Public Function ToString() As String Implements IReportRequestParms.ToString
            Dim sBuild As New Text.StringBuilder(STTRequestParms.SIZE)
            'Up to 64 chars for District/Site - District-Site
            sBuild.Append(GetFixedLengthString(Dist, 3, "0"c, False))
            sBuild.Append(getFullYear(FY)) 't3,6
            sBuild.Append(SiteNumber).Append(GetFixedLengthString(StreamFile, 30, " "c, True)) ' 10 ' A4, a35
            'Stream file name:

            'Dist
            sBuild.Append(GetFixedLengthString(Dist, 2, "0"c, False))
            'FY
            sBuild.Append(FY)
            'ReportOption
            sBuild.Append(CType(ReportOption, Integer))
            sBuild.Append(GetFixedLengthString(GetReportTitle(CInt(ReportOption)), 50, " "c, True))
            Select Case ReportOption
                Case ReportTitleOption.SUB_TEACH_ASSN_UPDATE
            End Select
            sBuild.Append(_rfu)
            Return sBuild.ToString
        End Function
#Region "Report Request Members"

        Private _dist As String
        Public Property Dist() As String
            Get
                Return _dist
            End Get
            Set(ByVal value As String)
                _dist = value
            End Set
        End Property
        Private _FY As String
        Public Property FY() As String
            Get
                Return _FY
            End Get
            Set(ByVal value As String)
                _FY = value
            End Set
        End Property
        Public Property [Date]() As Date
            Get
                Return _Date
            End Get
            Set(ByVal value As Date)
                _Date = value
            End Set
        End Property
        Private _streamFile As String = "STT100ST.!PJSCH.!PACT"
        Public Property StreamFile() As String
            Get
                Return _streamFile
            End Get
            Set(ByVal value As String)
                _streamFile = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "0000", the same value the constructor uses when no site number is passed.
        ''' </summary>
        Private _siteNumber As String = "0000"
        Public Property SiteNumber() As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal value As String)
                _siteNumber = value
            End Set
        End Property

#End Region

        Friend Property ReportOption() As frmEmpMaint.ReportTitleOption
            Get
                Return _ReportOption
            End Get
            Set(ByVal value As frmEmpMaint.ReportTitleOption)
                _ReportOption = value
            End Set
        End Property
        Public Property MonthYear() As String
            Get
                Return _MonthYear
            End Get
            Set(ByVal value As String)
                _MonthYear = value
            End Set
        End Property
        Public Property YTD() As String
            Get
                Return _YTD
            End Get
            Set(ByVal value As String)
                _YTD = value
            End Set
        End Property
        Public Property PayrollCycleCode() As String
            Get
                Return _PayrollCycleCode
            End Get
            Set(ByVal value As String)
                _PayrollCycleCode = value
            End Set
        End Property
        Public Property SummaryFlag() As String
            Get
                Return _SummaryFlag
            End Get
            Set(ByVal value As String)
                _SummaryFlag = value
            End Set
        End Property
        Public Property AddFiscalYear() As String
            Get
                Return _AddFiscalYear
            End Get
            Set(ByVal value As String)
                _AddFiscalYear = value
            End Set
        End Property
        Public Property SSN() As String
            Get
                Return _SSN
            End Get
            Set(ByVal value As String)
                _SSN = value
            End Set
        End Property
        Public Property Rfu() As String
            Get
                Return _rfu
            End Get
            Set(ByVal value As String)
                _rfu = value
            End Set
        End Property
    End Class

    Enum MasterfileSortMode
        ''' <summary>
        ''' Initial state
        ''' </summary>
        ''' <remarks></remarks>
        Unspecified = -1
        ''' <summary>
        ''' Sorted by code (numerical for the most part)
        ''' </summary>
        ''' <remarks></remarks>
        ByCode = 0
        ''' <summary>
        ''' Implicitly 1, one past ByCode.
        ''' </summary>
        ByName
    End Enum
    ''' <summary>
    ''' Starts at ByCode rather than Unspecified.
    ''' </summary>
    Dim _sortMode As MasterfileSortMode = MasterfileSortMode.ByCode
    ''' <summary>
    ''' The values are written as numbers by STTRequestParms.ToString and passed to GetReportTitle,
    ''' so changing one changes the request text.
    ''' </summary>
    Enum ReportTitleOption
        SUB_TEACH_ASSN_UPDATE = 10
    End Enum
End Class
