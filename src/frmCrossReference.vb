' Maintains cross-reference rows, each pairing a TELTANOR code of one record type with an SCS code
' and a status letter, in the grid qgrdWeek. The first constructor builds the code lookup tables,
' asks the main form for the type and district and binds the grid to dtCrossReferenceDisp; Load
' fills the type, status and code lists. A hidden per-row RecordChanged flag, set by Add, Delete
' and cell edits, decides whether SaveData sends the row as a delete, add or update. Each send
' waits, pumping messages, until a reply or timeout handler clears _IsProcessing and sets _isSaved
' or _UpdateFailed.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports System.Text
Imports TELTANORSystem.GUI.Controls
Public Class frmCrossReference : Inherits VirtualMaintForm
    Const CMD = "11"
    Const OPT = "00"
    Const STATUS = "00"
    ''' <summary>
    ''' True while the grid holds changes not yet sent. Cell edits, Add and Delete set it; Load, a
    ''' type change that goes ahead, and a save in which no step failed clear it. The close and
    ''' type-change prompts appear only while it is True, and Save and Close closes only once it is
    ''' False.
    ''' </summary>
    Private _isDirty As Boolean
    ''' <summary>
    ''' Reset to False at the start of each save that gets past the re-entry guard and set True only
    ''' by a status 3 reply in ProcessDelete, ProcessAddRecords or ProcessSaveRecords. The close and
    ''' type-change code treat a False value after a save as a reason not to go ahead.
    ''' </summary>
    Private _isSaved As Boolean
    ''' <summary>
    ''' Failure flag for one save: cleared by SaveData, set by a status 4 reply or a timeout in any
    ''' of the three steps. Once set it holds for the rest of that save, so a later step's success
    ''' cannot leave _isSaved True or clear _isDirty.
    ''' </summary>
    Private _UpdateFailed As Boolean
    ''' <summary>
    ''' Set just before the type list is put back to strCurrentType; the SelectedValueChanged event
    ''' raised by that reset sees it, clears it and returns, so the reset neither prompts again nor
    ''' reloads.
    ''' </summary>
    Private booResettingType As Boolean
    ''' <summary>
    ''' Re-entry guard for SaveData. The save steps pump messages while they wait, so a second Save
    ''' click or a close during the wait can call SaveData again; while this is True that nested
    ''' call does nothing.
    ''' </summary>
    Private booBtnProcessing As Boolean
    Private arrayDisNo(100) As String
    Private arrayDisName(100) As String
    Private _IsSearching As Boolean = False
    ''' <summary>
    ''' Loop condition of the wait in each save step. Each send sets it True; only a status 3 or 4
    ''' reply or HandleTimeout sets it False, and until then the step keeps calling
    ''' Application.DoEvents.
    ''' </summary>
    Private _IsProcessing As Boolean = False
    Private _caller As Object

    ' This class will house the request parms
    Private _currReportReqParms As STTRequestParms
    ' Stores the last response of the server when starting the report
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ' Currently selected outstanding date.
    Private _currOutStandingDate As Date = TELTANORDateTimePicker.ZERO_DATE
    ' Current warrant type
    Private _currWarrantType As String = Nothing
    Private _SSManager As TELTANORStatusStripManager
    Private _repOption As ReportTitleOption
    ''' <summary>
    ''' Read-only reference to the object held in STTPresets.DefaultSTTPresets.STT1XX when the form
    ''' is created; LoadPresets, SavePresets, ClearPresets and the closing code reach it through
    ''' CurrPresets.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    Private _dtAbs As DataTable
    ''' <summary>
    ''' Record type in its four-character form with the trailing space, such as "MAR ". It has to
    ''' equal dtType's Value entries and the Select Case labels in ValidateData and
    ''' SetColumnDropDown exactly, and it is written unchanged as the 4-character type field of
    ''' every record sent.
    ''' </summary>
    Private strCurrentType As String = ""
    Private strCurrentDistrict As String = ""
    Dim _EMPMASK As String
    Private booSearchPerformed As Boolean
    Private dtType As New DataTable("dtType")
    Private dtJobStatus As New DataTable("dtJobStatus")
    Private dtRecordCommand As New DataTable("dtRecordCommand")
    Private booFormLoaded As Boolean
    Private MaintReqParms As MaintRequest
    Private _frmmain As frmMain
    ''' <summary>
    ''' Starts as ByCode; the first constructor then assigns the stored mode through SortMode, which
    ''' also ticks the matching menu item.
    ''' </summary>
    Private _sortMode As MasterfileSortMode = MasterfileSortMode.ByCode

    ''' <summary>
    ''' Unspecified (-1) stands for no mode chosen yet and is turned into ByCode by the constructor.
    ''' ByName takes the next value, 1; SaveSettings stores the number itself.
    ''' </summary>
    Public Enum MasterfileSortMode
        Unspecified = -1
        ByCode = 0
        ByName
    End Enum

    ''' <summary>
    ''' STTRequestParms.ToString appends the option as its integer, so SUB_TEACH_ASSN_UPDATE adds
    ''' "10" to the request string.
    ''' </summary>
    Public Enum ReportTitleOption
        SUB_TEACH_ASSN_UPDATE = 10
    End Enum


    ''' <summary>
    ''' _frmmain is cast from maintReq.Caller, not from the caller argument, so maintReq.Caller must
    ''' be a frmMain. BuiltDT runs first so the lookup tables are filled before Load points the code
    ''' column at one of them. The main form's GetCrossReference is called with the type and the
    ''' selected district padded to 3 digits, for example "12" becomes "012", before the grid is
    ''' bound to dtCrossReferenceDisp.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal mode As String, ByVal type As String)
        MyBase.New(caller, Nothing, maintReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        MaintReqParms = maintReq
        'Add any initialization after the InitializeComponent() call.
        qgrdWeek.AutoGenerateColumns = False
        BuiltDT()

        _frmmain = CType(maintReq.Caller, frmMain)
        ' A blank type falls back to "MAR ", the absence reasons, so strCurrentType is never empty
        ' when Load builds the lists.
        If type <> "" Then
            _frmmain.GetCrossReference(type, _frmmain.cboDistricts.SelectedItem.ToString().PadLeft(3, "0"), "", "", "", False, False, True)
            strCurrentType = type
        Else
            strCurrentType = "MAR "
            _frmmain.GetCrossReference(strCurrentType, _frmmain.cboDistricts.SelectedItem.ToString().PadLeft(3, "0"), "", "", "", False, False, True)
        End If
        ' A stored frmCrossRefSortMode of Unspecified is replaced with ByCode before it is
        ' applied; assigning SortMode ticks the matching sort menu item but does not touch the
        ' code column, which Load sets up.
        If frmCrossRefSortMode = MasterfileSortMode.Unspecified Then
            frmCrossRefSortMode = MasterfileSortMode.ByCode
        End If
        SortMode = frmCrossRefSortMode
        ' AutoGenerateColumns was turned off above, so only the form's own columns show, each
        ' bound below by DataPropertyName to a column of dtCrossReferenceDisp.
        qgrdWeek.DataSource = dtCrossReferenceDisp
        colAuditDate.DataPropertyName = "AuditDate"
        colAuditID.DataPropertyName = "AuditID"
        colAuditTime.DataPropertyName = "AuditTime"
        colCode.DataPropertyName = "TELTANORCode"
        colExportDate.DataPropertyName = "ExportDate"
        colExportTime.DataPropertyName = "ExportTime"
        colSCSCode.DataPropertyName = "SCScode"
        colStatus.DataPropertyName = "Status"
        ' The hidden RecordChanged flag drives saving: "Add" rows go to AddRecords, "Yes" rows to
        ' SaveRecords and "D" rows to DeleteRecords. A successful add or update sets the flag to
        ' "N", and a successful delete removes the row from the table.
        colCrossRefLineChanged.DataPropertyName = "RecordChanged"
        colCrossRefLineChanged.Visible = False
        PeformStartupChores()

    End Sub

    ''' <summary>
    ''' Report overload: it records the report option and runs the shared start-up steps, but builds
    ''' no lookup tables, fetches no cross-references and binds no data to the grid.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal parms As STTRequestParms, ByVal [option] As ReportTitleOption)
        MyBase.New(caller, maintReq)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _repOption = [option]
        PeformStartupChores()
    End Sub
    ''' <summary>
    ''' Sets the grid's editing and layout options, then, if it already has columns, rebuilds its
    ''' bindings from its DataTable, detaching the source while columns are added and reattaching it
    ''' at the end. DateTime columns get a nullable calendar column showing "" for nulls, String and
    ''' Double columns get a text box column, and other types get no new column.
    ''' </summary>
    Private Sub setGridFormat(ByRef dGrid As TELTANORSystem.GUI.Controls.TELTANORGridNET)
        With dGrid
            .AllowAddNew = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .BackgroundColor = Me.BackColor
            .RowHeadersVisible = True
            .Editable = True
            .SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect

            If .Columns.Count <> 0 Then
                Dim dt = CType(dGrid.DataSource, DataTable)
                dGrid.DataSource = Nothing
                ' Columns(dCol.Ordinal) picks the grid column at the same position as the data
                ' column, so data property and header text are matched by position, not by name,
                ' while each added column lands at the end of the grid's column list.
                For Each dCol As System.Data.DataColumn In dt.Columns
                    Dim iCol As Integer = dCol.Ordinal
                    If dCol.DataType Is System.Type.GetType("System.DateTime") Then
                        Dim strdtCol As New TELTANORNullableCalendarColumn
                        strdtCol.DefaultCellStyle.NullValue = ""
                        strdtCol.Name = dCol.ColumnName
                        dGrid.Columns.Add(strdtCol)
                    End If
                    If dCol.DataType Is System.Type.GetType("System.String") Or dCol.DataType Is System.Type.GetType("System.Double") Then
                        Dim strdtCol As New DataGridViewTextBoxColumn
                        strdtCol.Name = dCol.ColumnName
                        dGrid.Columns.Add(strdtCol)
                    End If
                    dGrid.Columns(dCol.Ordinal).DataPropertyName = dCol.ColumnName
                    dGrid.Columns(dCol.Ordinal).HeaderText = dCol.ColumnName
                Next
                dGrid.DataSource = dt
            End If
        End With

    End Sub

    Private Sub ShowControls(ByVal [option] As ReportTitleOption)

    End Sub


    ''' <summary>
    ''' Shared tail of both constructors. _SSManager is created here and DisplayStatus writes
    ''' through it, so status messages need this to have run. The status strips start in operational
    ''' mode with new-record mode.
    ''' </summary>
    Private Sub PeformStartupChores()
        SetupToolbarAndMenus()
        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.ENGLISH)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.OPERATIONAL, DATA_FORM_MODE.NEW_RECORD_MODE)

        ClearDatesOnForm(Me)
        PopulateWarrantTypes()
        LoadPresets()
    End Sub

    Private Sub LoadPresets()

        With CurrPresets
            If .RetainPresets = True Then
            End If
            If isZeroDate(.OADate) = False Then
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
    ''' Icons are looked up by name in the TELTANOR icon set and turned into bitmaps; the Save
    ''' button and the preset-save menu item share one icon.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsbSave.ToolTipText = "Save [F9]"
        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbAdd.ToolTipText = "Add Row [Ctrl + F5]"
        tsbAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap()
        tsbDelete.ToolTipText = "Delete Row [Ctrl + F6]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap()

    End Sub
    Public Overrides Sub ClearForm()

    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so both CloseForm overloads pass through the unsaved-changes
    ''' prompt and the settings save, and the close can still be cancelled there.
    ''' </summary>
    Public Overrides Sub CloseForm() Handles tsmClose.Click

        Me.Close()

    End Sub

    Public Overrides Sub CloseForm(ByVal caller As Object)

        Me.Close()
    End Sub

    Public Overrides Function DeleteData() As Boolean

    End Function

    Public Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function

    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As DATA_FORM_MODE)

    End Sub

    Public Overrides Sub DisplayStatus(ByVal msg As String)
        SSManager.setStatusMessage(msg)
    End Sub

    Public Overrides Sub GetData()

    End Sub

    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor() As System.Drawing.Color
        Get
        End Get
        Set(ByVal value As System.Drawing.Color)
        End Set
    End Property

    ''' <summary>
    ''' Callers in this class judge the outcome from _isSaved and _isDirty rather than from the
    ''' returned value.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        ' A call made while an earlier save is still waiting on the server returns at once and
        ' leaves _isSaved, _UpdateFailed and _isDirty as they are.
        If booBtnProcessing = False Then
            _isSaved = False
            ' ValidateChildren runs the controls' own validation and ValidateData then checks the
            ' grid rows; if either fails nothing is sent, _isSaved stays False from the line above
            ' and _isDirty keeps its value, so a close or type change that asked for the save is
            ' cancelled.
            If Me.ValidateChildren = True Then
                If ValidateData() Then
                    Me.Cursor = Cursors.WaitCursor
                    booBtnProcessing = True
                    _UpdateFailed = False
                    ' Deletes go first, then adds, then updates. Each call blocks until its server
                    ' reply or a timeout. A call with no matching rows returns before sending
                    ' anything and leaves _isSaved as it is. So _isSaved ends True only if at
                    ' least one step got a status 3 reply and none got a failure or timeout; after
                    ' a failure the form stays dirty and keeps the rows that were not saved.
                    DeleteRecords()
                    AddRecords()
                    SaveRecords()
                    ' Worked case: deletes get status 3 (_isSaved True), adds get status 4
                    ' (_UpdateFailed True) and updates get status 3. This line still ends the save
                    ' with _isSaved False, no "Update Complete" and _isDirty left True. The
                    ' deleted rows are already gone and the updated rows already read "N", so a
                    ' second save resends only the "Add" rows.
                    If _UpdateFailed Then _isSaved = False
                    If _isSaved = True Then
                        DisplayStatus("Update Complete")
                    End If
                    If Not _UpdateFailed Then _isDirty = False
                    Me.Cursor = Cursors.Default
                    booBtnProcessing = False
                End If
            End If
        End If
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Rows are visited in grid order, hidden ones included; rows hidden by Delete carry "D" and so
    ''' never reach the field checks.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        For j As Integer = 0 To qgrdWeek.RowCount - 1
            ' Only rows flagged "Add" or "Yes" are checked, and only when code, SCS code or status
            ' is filled; a row with all three blank passes. Item(0), Item(1) and Item(4) are
            ' colCode, colSCSCode and colStatus by Columns index, which user column reordering
            ' does not change. The first failing row stops the check and gets focus.
            If qgrdWeek("colCrossRefLineChanged", j).Value.ToString = "Add" Or qgrdWeek("colCrossRefLineChanged", j).Value.ToString = "Yes" Then
                If (Not qgrdWeek.Item(0, j).Value Is Nothing AndAlso qgrdWeek.Item(0, j).Value.ToString <> "") OrElse _
                                      (Not qgrdWeek.Item(1, j).Value Is Nothing AndAlso qgrdWeek.Item(1, j).Value.ToString <> "") OrElse _
                                      (Not qgrdWeek.Item(4, j).Value Is Nothing AndAlso qgrdWeek.Item(4, j).Value.ToString <> "") Then
                    ' The required-field checks run code, SCS code, status in that order, so a row
                    ' lacking both a code and a status reports only the code and puts focus on
                    ' column 0.
                    If qgrdWeek.Item(0, j).Value Is Nothing OrElse qgrdWeek.Item(0, j).Value.ToString = "" Then
                        DisplayStatus("TELTANOR Code is required.")
                        qgrdWeek.GotoCell(j, 0, True)
                        Return False
                    End If
                    If qgrdWeek.Item(1, j).Value Is Nothing OrElse qgrdWeek.Item(1, j).Value.ToString = "" Then
                        DisplayStatus("SCS Code is required.")
                        qgrdWeek.GotoCell(j, 1, True)
                        Return False
                    End If
                    If qgrdWeek.Item(4, j).Value Is Nothing OrElse qgrdWeek.Item(4, j).Value.ToString = "" Then
                        DisplayStatus("Status is required.")
                        qgrdWeek.GotoCell(j, 4, True)
                        Return False
                    End If
                    ' The code-length rule applies only to rows flagged "Add". Absence reasons,
                    ' ethnic types and languages need 2 characters, job classes 6, and locations
                    ' and calendars 4. Other types get no length check.
                    If qgrdWeek("colCrossRefLineChanged", j).Value.ToString = "Add" Then
                        ' Worked case for "MJB ": an added row whose code cell holds "12345" has
                        ' length 5, not 6, so the save stops here with focus on that row's code
                        ' cell. The length is taken from the cell value, which for the code column
                        ' is the lookup table's Value, not the displayed text.
                        Select Case strCurrentType
                            Case "MAR ", "MET ", "MLA "
                                If qgrdWeek.Item(0, j).Value.ToString.Length <> 2 Then
                                    DisplayStatus("Invalid TELTANOR Code.")
                                    qgrdWeek.GotoCell(j, 0, True)
                                    Return False
                                End If
                            Case "MJB "
                                If qgrdWeek.Item(0, j).Value.ToString.Length <> 6 Then
                                    DisplayStatus("Invalid TELTANOR Code.")
                                    qgrdWeek.GotoCell(j, 0, True)
                                    Return False
                                End If
                            Case "LOC ", "CAL "
                                If qgrdWeek.Item(0, j).Value.ToString.Length <> 4 Then
                                    DisplayStatus("Invalid TELTANOR Code.")
                                    qgrdWeek.GotoCell(j, 0, True)
                                    Return False
                                End If
                        End Select
                    End If
                End If
            End If
        Next

        Return True
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

    ''' <summary>
    ''' The setter stores the mode and ticks exactly one of the two sort menu items; Unspecified and
    ''' every other value but ByCode tick by-name. Any exception from the menu items is swallowed,
    ''' so the stored value is kept regardless. It does not refresh the code column; the sort click
    ''' handlers call SetColumnDropDown after it.
    ''' </summary>
    Property SortMode() As MasterfileSortMode
        Get
            Return _sortMode
        End Get

        Set(value As MasterfileSortMode)
            _sortMode = value
            Try
                Select Case value
                    Case MasterfileSortMode.ByCode
                        tsmSortByCode.Checked = True
                        tsmSortByName.Checked = False
                    Case Else
                        tsmSortByCode.Checked = False
                        tsmSortByName.Checked = True
                End Select
            Catch ex As Exception
                ' ignore
            End Try
        End Set

    End Property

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



    ''' <summary>
    ''' Gets or sets the last response activated when starting a report.
    ''' </summary>
    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the current outstanding date used when generating a report.
    ''' </summary>
    Public Property CurrOutStandingDate() As Date
        Get
            Return _currOutStandingDate
        End Get
        Private Set(ByVal value As Date)
            _currOutStandingDate = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the currently selected warrant type.
    ''' </summary>
    Public Property CurrWarrantType() As String
        Get
            Return _currWarrantType
        End Get
        Private Set(ByVal value As String)
            _currWarrantType = value
        End Set
    End Property

    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Private Set(ByVal value As Object)
            _caller = value
        End Set
    End Property

    Public ReadOnly Property SSManager As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the parameters to use when starting a report
    ''' </summary>
    Public Property CurrReportReqParms() As STTRequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal value As STTRequestParms)
            _currReportReqParms = value
        End Set
    End Property


    ''' <summary>
    ''' Moves keyboard focus to the tool strip whenever the pointer enters it; any exception from
    ''' Focus is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub

    ''' <summary>
    ''' On Yes the close goes ahead only when the save set _isSaved. _isSaved comes only from a
    ''' status 3 reply, so a save that passes validation with no rows left to send also cancels the
    ''' close, yet clears _isDirty, and the next close attempt goes through without a prompt. On No
    ''' the changes are dropped and the presets and settings are still saved.
    ''' </summary>
    Private Sub frmSTT020_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _isDirty = True Then
            Dim result As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                SaveData()
                If _isSaved = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        ' Presets are written back only when RetainPresets is on; form and grid settings are saved
        ' on every close that is not cancelled above.
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Form and grid layout are read under the key "frmSTT020", the same key SaveSettings writes,
    ''' so the two have to change together. ValidateFormSizing runs after the saved size is applied.
    ''' </summary>
    Private Sub LoadFormDimensions()
        SaveCustomSettings.LoadFormSettings(Me, "frmSTT020", 927, 691)
        SaveCustomSettings.LoadGridSettings(qgrdWeek, True, True, True, "frmSTT020")

        CoreRoutines.ValidateFormSizing(Me, 635, 369, 0, 0, -1, -1, -1, -1)
    End Sub

    Private Sub SaveSettings()
        ' A minimized form's size and position are not its normal ones, so nothing is saved while
        ' minimized, and that includes the sort mode, which is then not stored on that close.
        If WindowState <> Windows.Forms.FormWindowState.Minimized Then

            SaveCustomSettings.SaveFormSettings(Me, "frmSTT020")

            SaveCustomSettings.SaveGridSettings(qgrdWeek, True, True, True, "frmSTT020")
            ' Stored as the enum number ("0" by code, "1" by name), which start-up reads back.
            Call QSSXDSProxy.AddSettingsUpdate("GENERAL", "CrossRefMasterfileSortMode", CInt(SortMode).ToString, "CrossRefMasterfileSortMode", False)
        End If
    End Sub
    ''' <summary>
    ''' Any key press that reaches the form's KeyPress event clears the status message by passing
    ''' Nothing to DisplayStatus; exceptions are ignored.
    ''' </summary>
    Private Sub frmSTT020_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            DisplayStatus(Nothing)
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the constructor; with the first constructor the data is already loaded and the
    ''' grid bound. Layout comes first, then the type and status lists, then the code column's list,
    ''' which needs strCurrentType from the constructor.
    ''' </summary>
    Private Sub frmSTT020_Load(sender As Object, e As EventArgs) Handles Me.Load

        LoadFormDimensions()
        LoadHardCodedDropdowns()
        SetColumnDropDown()
        colCrossRefLineChanged.Visible = False
        ' Item(0, i) is colCode by Columns index. Only rows present at load get a read-only code,
        ' so existing codes cannot be retyped, while rows added later by tsbAdd stay editable.
        For i = 0 To qgrdWeek.RowCount - 1
            qgrdWeek.Item(0, i).ReadOnly = True
        Next
        ShowControls(_repOption)

        ' booFormLoaded is set only now, so the DataSource and SelectedValue assignments in
        ' LoadHardCodedDropdowns do not trigger a reload through
        ' qcmbRecordType_SelectedValueChanged. _isDirty is cleared last so no change raised during
        ' set-up counts as a user edit.
        booFormLoaded = True

        _isDirty = False
    End Sub

    ''' <summary>
    ''' Points the code column at the lookup table for strCurrentType and picks its display text by
    ''' sort mode: for a code "AB" named "Sick", ByCode shows "AB - Sick" and ByName shows "Sick
    ''' (AB)", while the cell value stays "AB". A type not listed leaves the previous table in
    ''' place. The returned string is always empty.
    ''' </summary>
    Private Function SetColumnDropDown() As String
        Select Case strCurrentType
            Case "MAR "
                colCode.DataSource = dtAbsenceReason

            Case "MET "
                colCode.DataSource = dtEthnicType

            Case "MLA "
                colCode.DataSource = dtLanguage

            Case "MJB "
                colCode.DataSource = dtJobCode

            Case "LOC "
                colCode.DataSource = dtLocationsSelect

            Case "CAL "
                colCode.DataSource = dtWorkCalendar

        End Select
        colCode.ValueMember = "Value"
        Select Case SortMode
            Case MasterfileSortMode.ByName
                colCode.DisplayMember = "DescCode"
            Case Else
                colCode.DisplayMember = "Description"
        End Select

        Return ""
    End Function
    ''' <summary>
    ''' Builds the fixed list of six record types for qcmbRecordType and the five status letters for
    ''' the status column. Columns are added to dtType and dtJobStatus without being cleared first,
    ''' so this has to run once per form; a DataTable rejects a second column of the same name.
    ''' </summary>
    Private Function LoadHardCodedDropdowns() As String
        With dtType
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = "MAR "
            _newRow("Description") = "Absence Reasons"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "MET "
            _newRow("Description") = "Ethnic Types"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "MLA "
            _newRow("Description") = "Language Codes"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "MJB "
            _newRow("Description") = "Job Classification Codes"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "LOC "
            _newRow("Description") = "Location Codes"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "CAL "
            _newRow("Description") = "Employee Calendar"
            .Rows.Add(_newRow)

        End With
        qcmbRecordType.DataSource = dtType
        qcmbRecordType.ValueMember = "Value"
        qcmbRecordType.DisplayMember = "Description"
        ' Selects the row whose Value equals strCurrentType; the trailing space in values such as
        ' "MAR " has to match for the selection to take.
        qcmbRecordType.SelectedValue = strCurrentType

        ' The chosen letter is written as the 1-character status field of each record sent; tsbAdd
        ' gives new rows "A".
        With dtJobStatus
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = "A"
            _newRow("Description") = "Newly entered record"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "S"
            _newRow("Description") = "Previously Sent to SCS"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "C"
            _newRow("Description") = "Changed record"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "D"
            _newRow("Description") = "To be deleted. Not yet sent to SCS"
            .Rows.Add(_newRow)
            _newRow = .NewRow
            _newRow("Value") = "X"
            _newRow("Description") = "No longer in use; waiting to be deleted. 'Retired'"
            .Rows.Add(_newRow)

        End With
        colStatus.DataSource = dtJobStatus
        colStatus.ValueMember = "Value"
        colStatus.DisplayMember = "Description"


        Return ""

    End Function
    ''' <summary>
    ''' Rebuilds the five code lookup tables from _WorkCalendar and the ethnicity, job code, absence
    ''' reason and language collections. Each table gets Value (the code), Description ("code -
    ''' name") and DescCode ("name (code)"), and starts with one all-blank row so a code cell can be
    ''' left empty. Rows and columns are both cleared first, so a repeat call replaces the tables
    ''' instead of adding duplicate columns.
    ''' </summary>
    Private Function BuiltDT() As String
        With dtWorkCalendar
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")

            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = ""
            _newRow("Description") = ""
            _newRow("DescCode") = ""
            .Rows.Add(_newRow)
            _newRow = .NewRow

            Dim drc As D_CALENDAR
            ' When _WorkCalendar is Nothing, dtWorkCalendar ends up holding just the blank row.
            If _WorkCalendar IsNot Nothing Then
                For Each drc In _WorkCalendar
                    _newRow = .NewRow
                    _newRow("Value") = drc.Calendar
                    _newRow("Description") = drc.Calendar & " - " & drc.Name
                    _newRow("DescCode") = drc.Name & " (" & drc.Calendar & ")"
                    .Rows.Add(_newRow)
                Next
            End If
        End With
        With dtEthnicType
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")

            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = ""
            _newRow("Description") = ""
            _newRow("DescCode") = ""
            .Rows.Add(_newRow)
            _newRow = .NewRow
            Dim drethnic As M_ETHNIC
            ' Each entry's Value is cast to M_ETHNIC, and rows follow the dictionary's enumeration
            ' order; the sort mode changes only the displayed text, not this order.
            For Each eme In _EthnicityDictionary
                drethnic = DirectCast(eme.Value, M_ETHNIC)
                _newRow = .NewRow
                _newRow("Value") = drethnic.Code
                _newRow("Description") = drethnic.Code & " - " & drethnic.Name
                _newRow("DescCode") = drethnic.Name & " (" & drethnic.Code & ")"
                .Rows.Add(_newRow)

            Next
        End With
        With dtJobCode
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")

            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = ""
            _newRow("Description") = ""
            _newRow("DescCode") = ""
            .Rows.Add(_newRow)
            _newRow = .NewRow
            Dim mjc As M_JOB_CODE
            For Each mjc In _JobCodes
                _newRow = .NewRow
                _newRow("Value") = mjc.Code
                _newRow("Description") = mjc.Code & " - " & mjc.Name
                _newRow("DescCode") = mjc.Name & " (" & mjc.Code & ")"
                .Rows.Add(_newRow)
            Next
        End With
        With dtAbsenceReason
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")

            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = ""
            _newRow("Description") = ""
            _newRow("DescCode") = ""
            .Rows.Add(_newRow)
            _newRow = .NewRow
            Dim mar As M_ABS_REASON
            For Each abre In _AbsReasonDictionary
                mar = DirectCast(abre.Value, M_ABS_REASON)
                _newRow = .NewRow
                _newRow("Value") = mar.Code
                _newRow("Description") = mar.Code & " - " & mar.Name
                _newRow("DescCode") = mar.Name & " (" & mar.Code & ")"
                .Rows.Add(_newRow)
            Next
        End With
        With dtLanguage
            .Clear()
            .Columns.Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            .Columns.Add("DescCode")

            Dim _newRow As DataRow = .NewRow
            _newRow("Value") = ""
            _newRow("Description") = ""
            _newRow("DescCode") = ""
            .Rows.Add(_newRow)
            _newRow = .NewRow
            Dim ml As M_LANGUAGE
            For Each lang In _LanguageDictionary
                ml = DirectCast(lang.Value, M_LANGUAGE)
                _newRow = .NewRow
                _newRow("Value") = ml.Code
                _newRow("Description") = ml.Code & " - " & ml.Name
                _newRow("DescCode") = ml.Name & " (" & ml.Code & ")"
                .Rows.Add(_newRow)
            Next
        End With
        Return ""
    End Function
    Private Sub SubstituteToControls(ByVal dsub As D_SUBSTITUTE)

    End Sub
    Private Sub qgrdWeek_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles qgrdWeek.CellClick

    End Sub
    Private Sub qgrdWeek_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles qgrdWeek.CellValidating

    End Sub
    ''' <summary>
    ''' A committed cell change marks the row "Yes" for SaveRecords and sets _isDirty. Header events
    ''' (row -1) and column index 8 are ignored, and rows already flagged "Add" or "D" keep their
    ''' flag, so an added row stays an insert and a deleted row stays a delete. A row at "N" after a
    ''' save turns "Yes" again on its next edit.
    ''' </summary>
    Private Sub qgrdWeek_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles qgrdWeek.CellValueChanged
        If e.RowIndex <> -1 AndAlso e.ColumnIndex <> 8 AndAlso _
                                 (qgrdWeek("colCrossRefLineChanged", e.RowIndex).Value.ToString <> "Add" And _
                                 qgrdWeek("colCrossRefLineChanged", e.RowIndex).Value.ToString <> "D") Then
            qgrdWeek("colCrossRefLineChanged", e.RowIndex).Value = "Yes"
            _isDirty = True
        End If
    End Sub

    ''' <summary>
    ''' The code and status cells edit through combo boxes with suggest-append autocomplete over
    ''' their list items, so typing picks the matching entry. The SCS code cell's text box gets
    ''' txtboxNumeric_KeyPress, which limits typing to digits and Backspace.
    ''' </summary>
    Private Sub qgrdWeek_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles qgrdWeek.EditingControlShowing
        Dim dataGridViewControl As Control = e.Control
        Dim columnName As String = qgrdWeek.Columns(qgrdWeek.GetCurrentColumn()).Name
        If columnName = colStatus.Name OrElse _
            columnName = colCode.Name Then
            Dim dataGridViewComboBoxControl As DataGridViewComboBoxEditingControl = CType(dataGridViewControl, DataGridViewComboBoxEditingControl)
            dataGridViewComboBoxControl.AutoCompleteSource = AutoCompleteSource.ListItems
            dataGridViewComboBoxControl.AutoCompleteMode = AutoCompleteMode.SuggestAppend

        Else

            If columnName = colSCSCode.Name Then
                Dim dataGridViewControlTb As DataGridViewTextBoxEditingControl = DirectCast(dataGridViewControl, DataGridViewTextBoxEditingControl)
                AddHandler dataGridViewControlTb.KeyPress, AddressOf txtboxNumeric_KeyPress
            End If
        End If

    End Sub
    ''' <summary>
    ''' Lets through digits (character codes 48 to 57), the decimal point and Backspace; every other
    ''' key is marked handled and so never reaches the text.
    ''' </summary>
    Private Sub txtboxDouble_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If e.KeyChar = "." Then
            e.Handled = False
        End If
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' Same filter without the decimal point: only the digits and Backspace reach the SCS code
    ''' text, and every other character, such as '-' or a space, is blocked.
    ''' </summary>
    Private Sub txtboxNumeric_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If

        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' The toolbar button and tsmSaveReportPreset both run the grid save; neither writes presets.
    ''' </summary>
    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click, tsmSaveReportPreset.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Save and Close: saves as Save does and closes the form unless changes are left unsaved.
    ''' </summary>
    Private Sub tsbSaveClose_Click(sender As Object, e As EventArgs) Handles tsbSaveClose.Click, tsmSaveClose.Click
        SaveData()
        ' A save stopped by validation or by a failed step leaves _isDirty True and the form open;
        ' a save with nothing to send clears it and the form closes without a prompt.
        If Not _isDirty Then Me.Close()
    End Sub

    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    ''' <summary>
    ''' Ignored in inquiry mode and when the mode is already ByCode; otherwise the new mode is
    ''' applied and the code column switches to "code - name" text.
    ''' </summary>
    Private Sub tsbSortByCode_Click(sender As Object, e As EventArgs) Handles tsmSortByCode.Click
        If Me.Mode <> DATA_FORM_MODE.INQUERY_MODE Then
            If SortMode <> MasterfileSortMode.ByCode Then
                SortMode = MasterfileSortMode.ByCode

                SetColumnDropDown()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Mirror of the by-code handler: switches the code column to "name (code)" text.
    ''' </summary>
    Private Sub tsbSortByName_Click(sender As Object, e As EventArgs) Handles tsmSortByName.Click
        If Me.Mode <> DATA_FORM_MODE.INQUERY_MODE Then
            If SortMode <> MasterfileSortMode.ByName Then
                SortMode = MasterfileSortMode.ByName
                SetColumnDropDown()

            End If
        End If

    End Sub
    Private Sub tsbAdd_Click(sender As Object, e As EventArgs) Handles tsmAdd.Click, tsbAdd.Click
        ' The appended table row starts with every field empty, so its code and SCS code have to
        ' be filled in before ValidateData lets the save through, and AddRecords writes spaces for
        ' its audit date.
        dtCrossReferenceDisp.Rows.Add()
        ' The new table row is taken to be the last grid row. Its "Add" flag keeps
        ' CellValueChanged from marking it "Yes"; its status (read-only) is "A", a newly entered record.
        qgrdWeek("colCrossRefLineChanged", qgrdWeek.RowCount - 1).Value = "Add"
        qgrdWeek("colStatus", qgrdWeek.RowCount - 1).Value = "A"
        qgrdWeek.GoToRow(qgrdWeek.RowCount - 1)
        _isDirty = True

    End Sub

    ''' <summary>
    ''' A row still flagged "Add" has never been sent, so it is removed outright. Any other row is
    ''' flagged "D", hidden and left in the table for DeleteRecords; this replaces an earlier "Yes",
    ''' so its edits are not sent as an update. Setting "D" raises CellValueChanged, which leaves
    ''' "D" rows alone.
    ''' </summary>
    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsmDelete.Click, tsbDelete.Click
        If qgrdWeek("colCrossRefLineChanged", qgrdWeek.RowIndex).Value.ToString = "Add" Then
            qgrdWeek.RemoveRow(qgrdWeek.RowIndex)
        Else
            Dim _iCount As Integer = qgrdWeek.RowIndex
            qgrdWeek("colCrossRefLineChanged", qgrdWeek.RowIndex).Value = "D"
            ' The current cell is cleared first because a DataGridView refuses to hide the row
            ' that holds the current cell.
            qgrdWeek.CurrentCell = Nothing
            qgrdWeek.Rows(_iCount).Visible = False
            _isDirty = True
        End If
    End Sub
    ''' <summary>
    ''' Sends every row flagged "D" in three phases on task HRE/HRSTT/GENERAL, command "07" option
    ''' "04": a "01" header, one "02" message per batch of up to 100 records, and a closing "03"
    ''' message with no data. Only the closing message is followed by a wait, so the method returns
    ''' once ProcessDelete sees status 3 or 4 or HandleTimeout fires. It returns True in every case;
    ''' the outcome is left in _isSaved and _UpdateFailed.
    ''' </summary>
    Public Function DeleteRecords() As Boolean
        Dim _Data As String = ""

        Dim dr As DataRow()
        Dim _Command As String = "RecordChanged = 'D'"
        dr = dtCrossReferenceDisp.Select(_Command)
        If dr Is Nothing OrElse dr.Length = 0 Then
            Return True
        End If
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()

        Dim strTime As String
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")


        ' The header carries no data; it gives the count of all rows flagged "D" and the
        ' 72-character record size for the batches that follow.
        Dim Cmd As New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "04", "01", "N", _Data)
        Cmd.NumberOfRecords = dr.Length.ToString
        Cmd.RecordSize = "72"
        _IsProcessing = True
        EntryPoint._MySocketProxy.CommandInfo = Cmd
        EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)

        ' Batch count is the row count divided by 100, rounded up: 250 rows give i = 3, so batches
        ' 1 and 2 take rows 0-99 and 100-199 and the last batch's loop runs k = 0 to 49 for rows
        ' 200-249. Exactly 100 rows give i = 1, handled entirely by the last-batch branch.
        Dim i As Integer = CInt(Math.Floor(dr.Length / 100))
        If (dr.Length Mod 100) > 0 Then i = i + 1
        For j As Int32 = 1 To i
            _Data = ""
            If j < i Then
                For k As Integer = 0 To 99
                    ' The district prefix comes from the main form's district list, padded to 3;
                    ' e.g. "7" becomes "007". AddRecords and SaveRecords take it from
                    ' TELTANORClass.UserDiNo instead.
                    _Data = _Data & _frmmain.cboDistricts.SelectedItem.ToString().PadLeft(3, "0")
                    _Data = _Data & strCurrentType
                    ' Every capital X is stripped from the code before it is padded to 8, so
                    ' "AX12" is sent as "A12" plus five spaces. With the dates taken as 8
                    ' characters, the fields add up to 3 + 4 + 8 + 16 + 8 + 8 + 1 + 8 + 8 + 8 =
                    ' 72, the record size sent. PadRight never shortens, so a longer code or SCS
                    ' code lengthens the record.
                    _Data = _Data & dr((k + (j - 1) * 100))("TELTANORCode").ToString.Replace("X", "").PadRight(8, " ")
                    _Data = _Data & dr((k + (j - 1) * 100))("SCScode").ToString.PadRight(16, " ")
                    ' A blank export date becomes eight spaces here and in AddRecords, but eight
                    ' zeros in SaveRecords.
                    If dr((k + (j - 1) * 100))("ExportDate").ToString <> "" Then
                        _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("ExportDate").ToString, Date))
                    Else
                        _Data = _Data & Space(8)
                    End If

                    ' Times lose their colons and periods and are padded with zeros to 8:
                    ' "10:15:30" becomes "101530" and then "10153000". The padding runs twice
                    ' because removing a period can make the text short again.
                    strTime = dr((k + (j - 1) * 100))("ExportTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                    ' Status is appended as it stands, so the 72-character layout relies on it
                    ' being one character.
                    _Data = _Data & dr((k + (j - 1) * 100))("Status").ToString
                    _Data = _Data & dr((k + (j - 1) * 100))("AuditID").ToString.PadRight(8, " ")
                    ' The AuditDate text is converted with CType to Date, so each row sent here
                    ' needs an audit date that parses; SaveRecords does the same, while AddRecords
                    ' writes spaces instead.
                    _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("AuditDate").ToString, Date))

                    strTime = dr((k + (j - 1) * 100))("AuditTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime
                Next
            Else
                For k As Integer = 0 To dr.Length - 1 - (j - 1) * 100
                    _Data = _Data & _frmmain.cboDistricts.SelectedItem.ToString().PadLeft(3, "0")
                    _Data = _Data & strCurrentType
                    _Data = _Data & dr((k + (j - 1) * 100))("TELTANORCode").ToString.Replace("X", "").PadRight(8, " ")
                    _Data = _Data & dr((k + (j - 1) * 100))("SCScode").ToString.PadRight(16, " ")
                    If dr((k + (j - 1) * 100))("ExportDate").ToString <> "" Then
                        _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("ExportDate").ToString, Date))
                    Else
                        _Data = _Data & Space(8)
                    End If
                    strTime = dr((k + (j - 1) * 100))("ExportTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                    _Data = _Data & dr((k + (j - 1) * 100))("Status").ToString
                    _Data = _Data & dr((k + (j - 1) * 100))("AuditID").ToString.PadRight(8, " ")
                    _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("AuditDate").ToString, Date))

                    strTime = dr((k + (j - 1) * 100))("AuditTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                Next
            End If
            EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SocketCallBack.ResetRecords()
            EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")


            ' Every batch repeats the full total in NumberOfRecords, not that batch's own count;
            ' the callback is reset with caching off before each batch.
            Cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "04", "02", "N", _Data)

            Cmd.NumberOfRecords = dr.Length.ToString
            Cmd.RecordSize = "72"
            _IsProcessing = True
            EntryPoint._MySocketProxy.CommandInfo = Cmd
            EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)
        Next


        _Data = ""
        ' Caching is turned on and the callback reset just before the closing command, and the
        ' reply and timeout handlers are attached only now, after all data batches have been sent.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")

        Cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "04", "03", "N", _Data)

        _IsProcessing = True
        EntryPoint._MySocketProxy.CommandInfo = Cmd
        EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)
        ' Busy wait that keeps the form responsive: DoEvents lets queued window messages, user
        ' input included, run until _IsProcessing turns False. Because input runs too, the
        ' booBtnProcessing guard in SaveData is what keeps a second save from starting.
        While _IsProcessing

            System.Windows.Forms.Application.DoEvents()
        End While
        Return True
    End Function
    ''' <summary>
    ''' Reply handler for the delete step, attached to both NotifyProcessCommand and
    ''' NotifyReceiveComplete; it acts only on headers for command "07" option "04". On status 3 and
    ''' 4 it detaches every save handler before changing state, so no further reply reaches it.
    ''' </summary>
    Private Sub ProcessDelete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "07" AndAlso MH.strOption = "04" Then

            Dim records As Object() = EntryPoint._SocketCallBack.Records

            Dim size As Int32 = CInt(MH.strRec_Size)
            Dim numRecs As Int32 = CInt(MH.strNum_Recs)


            ' Status 1 and 2 keep the wait loop running, 3 ends it as a success (the deleted rows
            ' leave the table) and 4 as a failure, which fails the whole save. Any other value
            ' changes nothing, so the loop runs on until a later reply or a timeout.
            Select Case CInt(MH.strStatus)
                Case 1
                    _IsProcessing = True
                Case 2

                    _IsProcessing = True
                Case 3
                    remDatabaseEventHandles()
                    ' Each row still flagged "D" is deleted from dtCrossReferenceDisp;
                    ' DataTable.Select skips deleted rows, so the later add and update selects do
                    ' not see them.
                    For Each row As DataRow In dtCrossReferenceDisp.Select("RecordChanged = 'D'")
                        row.Delete()
                    Next
                    _isSaved = True
                    _IsProcessing = False
                Case 4

                    remDatabaseEventHandles()
                    _UpdateFailed = True
                    _IsProcessing = False
                    DisplayStatus("Error deleting records")

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Ends the wait loop and fails the save, as a failure reply does.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        ' The rows keep their flags, so the next save sends the same rows again.
        _UpdateFailed = True
        remDatabaseEventHandles()
        _IsProcessing = False

    End Sub
    ''' <summary>
    ''' Detaches all seven subscriptions the three save steps can make, whichever step is running,
    ''' so any reply handler or HandleTimeout can call it. RemoveHandler for a delegate that is not
    ''' attached does nothing, and each removal has its own Try so one exception cannot stop the
    ''' rest.
    ''' </summary>
    Private Sub remDatabaseEventHandles()
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessDelete
        Catch ex As Exception
            ' do nothing
        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessDelete
        Catch ex As Exception
            ' do nothing
        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        Catch ex As Exception
            ' do nothing
        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        Catch ex As Exception
            ' do nothing
        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        Catch ex As Exception
            ' do nothing
        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        Catch ex As Exception
            ' do nothing
        End Try


        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
            ' do nothing
        End Try

    End Sub
    ''' <summary>
    ''' Same three-phase send as DeleteRecords, for rows flagged "Yes", with option "03" and
    ''' ProcessSaveRecords as reply handler.
    ''' </summary>
    Public Function SaveRecords() As Boolean
        Dim _Data As String = ""

        Dim dr As DataRow()
        Dim _Command As String = "RecordChanged = 'Yes'"
        dr = dtCrossReferenceDisp.Select(_Command)
        If dr Is Nothing OrElse dr.Length = 0 Then
            Return True
        End If
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()

        Dim strTime As String
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")


        Dim Cmd As New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "03", "01", "N", _Data)
        Cmd.NumberOfRecords = dr.Length.ToString
        Cmd.RecordSize = "72"
        _IsProcessing = True
        EntryPoint._MySocketProxy.CommandInfo = Cmd
        EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)

        Dim i As Integer = CInt(Math.Floor(dr.Length / 100))
        If (dr.Length Mod 100) > 0 Then i = i + 1
        For j As Int32 = 1 To i
            _Data = ""
            If j < i Then
                For k As Integer = 0 To 99
                    _Data = _Data & TELTANORClass.UserDiNo.PadLeft(3, "0")
                    _Data = _Data & strCurrentType
                    _Data = _Data & dr((k + (j - 1) * 100))("TELTANORCode").ToString.Replace("X", "").PadRight(8, " ")
                    _Data = _Data & dr((k + (j - 1) * 100))("SCScode").ToString.PadRight(16, " ")
                    If dr((k + (j - 1) * 100))("ExportDate").ToString <> "" Then
                        _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("ExportDate").ToString, Date))
                    Else
                        _Data = _Data & "00000000"
                    End If

                    strTime = dr((k + (j - 1) * 100))("ExportTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                    _Data = _Data & dr((k + (j - 1) * 100))("Status").ToString
                    _Data = _Data & dr((k + (j - 1) * 100))("AuditID").ToString.PadRight(8, " ")
                    _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("AuditDate").ToString, Date))

                    strTime = dr((k + (j - 1) * 100))("AuditTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime
                Next
            Else
                For k As Integer = 0 To dr.Length - 1 - (j - 1) * 100
                    _Data = _Data & TELTANORClass.UserDiNo.PadLeft(3, "0")
                    _Data = _Data & strCurrentType
                    _Data = _Data & dr((k + (j - 1) * 100))("TELTANORCode").ToString.Replace("X", "").PadRight(8, " ")
                    _Data = _Data & dr((k + (j - 1) * 100))("SCScode").ToString.PadRight(16, " ")
                    If dr((k + (j - 1) * 100))("ExportDate").ToString <> "" Then
                        _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("ExportDate").ToString, Date))
                    Else
                        _Data = _Data & "00000000"
                    End If
                    strTime = dr((k + (j - 1) * 100))("ExportTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                    _Data = _Data & dr((k + (j - 1) * 100))("Status").ToString
                    _Data = _Data & dr((k + (j - 1) * 100))("AuditID").ToString.PadRight(8, " ")
                    _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("AuditDate").ToString, Date))

                    strTime = dr((k + (j - 1) * 100))("AuditTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                Next
            End If
            EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SocketCallBack.ResetRecords()
            EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")

            Cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "03", "02", "N", _Data)

            Cmd.NumberOfRecords = dr.Length.ToString
            Cmd.RecordSize = "72"
            _IsProcessing = True
            EntryPoint._MySocketProxy.CommandInfo = Cmd
            EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)

        Next


        _Data = ""
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveRecords
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveRecords
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")

        Cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "03", "03", "N", _Data)

        _IsProcessing = True
        EntryPoint._MySocketProxy.CommandInfo = Cmd
        EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)
        While _IsProcessing

            System.Windows.Forms.Application.DoEvents()
        End While
        Return True
    End Function
    ''' <summary>
    ''' Reply handler for the update step; acts only on command "07" option "03", with the same
    ''' status handling as ProcessDelete.
    ''' </summary>
    Private Sub ProcessSaveRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "07" AndAlso MH.strOption = "03" Then

            Dim size As Int32 = CInt(MH.strRec_Size)
            Dim numRecs As Int32 = CInt(MH.strNum_Recs)


            Dim records As Object() = EntryPoint._SocketCallBack.Records
            Select Case CInt(MH.strStatus)
                Case 1
                    _IsProcessing = True
                Case 2

                    _IsProcessing = True
                Case 3
                    remDatabaseEventHandles()
                    For Each row As DataRow In dtCrossReferenceDisp.Select("RecordChanged = 'Yes'")
                        ' Sent rows go back to "N", so the next save does not resend them and
                        ' their next edit marks them "Yes" again.
                        row("RecordChanged") = "N"
                    Next
                    _isSaved = True
                    _IsProcessing = False
                Case 4

                    remDatabaseEventHandles()
                    _UpdateFailed = True
                    _IsProcessing = False
                    DisplayStatus("Error updating records")
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same three-phase send as DeleteRecords, for rows flagged "Add", with option "02" and
    ''' ProcessAddRecords as reply handler. Unlike the other two steps, the audit date field is
    ''' always eight spaces, so a new row's empty AuditDate is never converted.
    ''' </summary>
    Public Function AddRecords() As Boolean


        Dim _Data As String = ""

        Dim dr As DataRow()
        Dim _Command As String = "RecordChanged = 'Add'"
        dr = dtCrossReferenceDisp.Select(_Command)
        If dr Is Nothing OrElse dr.Length = 0 Then
            Return True
        End If
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()


        Dim strTime As String
        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")


        Dim Cmd As New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "02", "01", "N", _Data)
        Cmd.NumberOfRecords = dr.Length.ToString
        Cmd.RecordSize = "72"
        _IsProcessing = True
        EntryPoint._MySocketProxy.CommandInfo = Cmd
        EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)

        Dim i As Integer = CInt(Math.Floor(dr.Length / 100))
        If (dr.Length Mod 100) > 0 Then i = i + 1
        For j As Int32 = 1 To i
            _Data = ""
            If j < i Then
                For k As Integer = 0 To 99
                    _Data = _Data & TELTANORClass.UserDiNo.PadLeft(3, "0")
                    _Data = _Data & strCurrentType
                    _Data = _Data & dr((k + (j - 1) * 100))("TELTANORCode").ToString.Replace("X", "").PadRight(8, " ")
                    _Data = _Data & dr((k + (j - 1) * 100))("SCScode").ToString.PadRight(16, " ")
                    If dr((k + (j - 1) * 100))("ExportDate").ToString = "" Then
                        _Data = _Data & Space(8)
                    Else
                        _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("ExportDate").ToString, Date))
                    End If

                    strTime = dr((k + (j - 1) * 100))("ExportTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                    _Data = _Data & dr((k + (j - 1) * 100))("Status").ToString
                    _Data = _Data & dr((k + (j - 1) * 100))("AuditID").ToString.PadRight(8, " ")

                    _Data = _Data & Space(8)

                    strTime = dr((k + (j - 1) * 100))("AuditTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime
                Next
            Else
                For k As Integer = 0 To dr.Length - 1 - (j - 1) * 100
                    _Data = _Data & TELTANORClass.UserDiNo.PadLeft(3, "0")
                    _Data = _Data & strCurrentType
                    _Data = _Data & dr((k + (j - 1) * 100))("TELTANORCode").ToString.Replace("X", "").PadRight(8, " ")
                    _Data = _Data & dr((k + (j - 1) * 100))("SCScode").ToString.PadRight(16, " ")
                    If dr((k + (j - 1) * 100))("ExportDate").ToString = "" Then
                        _Data = _Data & Space(8)

                    Else
                        _Data = _Data & getCCYYMMDDStringFromDate(CType(dr((k + (j - 1) * 100))("ExportDate").ToString, Date))

                    End If

                    strTime = dr((k + (j - 1) * 100))("ExportTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                    _Data = _Data & dr((k + (j - 1) * 100))("Status").ToString
                    _Data = _Data & dr((k + (j - 1) * 100))("AuditID").ToString.PadRight(8, " ")

                    _Data = _Data & Space(8)

                    strTime = dr((k + (j - 1) * 100))("AuditTime").ToString.Replace(":", "").PadRight(8, "0")
                    strTime = strTime.Replace(".", "").PadRight(8, "0")
                    _Data = _Data & strTime

                Next
            End If
            EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SocketCallBack.ResetRecords()

            EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")

            Cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "02", "02", "N", _Data)

            Cmd.NumberOfRecords = dr.Length.ToString
            Cmd.RecordSize = "72"
            _IsProcessing = True
            EntryPoint._MySocketProxy.CommandInfo = Cmd
            EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)

        Next


        _Data = ""
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        _IsProcessing = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessAddRecords
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAddRecords
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")

        Cmd = New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, "07", "02", "03", "N", _Data)

        _IsProcessing = True
        EntryPoint._MySocketProxy.CommandInfo = Cmd
        EntryPoint._MySocketProxy.SendCommand(EntryPoint._MySocketProxy.TaskInfo, EntryPoint._MySocketProxy.CommandInfo)
        While _IsProcessing

            System.Windows.Forms.Application.DoEvents()
        End While

        Return True
    End Function
    ''' <summary>
    ''' Reply handler for the add step; acts only on command "07" option "02", with the same status
    ''' handling as ProcessDelete.
    ''' </summary>
    Private Sub ProcessAddRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "07" AndAlso MH.strOption = "02" Then

            Dim records As Object() = EntryPoint._SocketCallBack.Records

            Dim size As Int32 = CInt(MH.strRec_Size)
            Dim numRecs As Int32 = CInt(MH.strNum_Recs)


            Select Case CInt(MH.strStatus)
                Case 1
                    _IsProcessing = True
                Case 2

                    _IsProcessing = True
                Case 3
                    remDatabaseEventHandles()
                    For Each row As DataRow In dtCrossReferenceDisp.Select("RecordChanged = 'Add'")
                        ' An added row becomes an ordinary "N" row: a later edit marks it "Yes",
                        ' and Delete then flags it "D" instead of removing it.
                        row("RecordChanged") = "N"
                    Next
                    _isSaved = True
                    _IsProcessing = False
                Case 4

                    remDatabaseEventHandles()
                    _UpdateFailed = True
                    _IsProcessing = False
                    DisplayStatus("Error adding records")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Loads another record type, but only once Load has finished. Pending edits belong to
    ''' strCurrentType, which the save steps write into every record, so they are offered for saving
    ''' before the type changes; on Cancel, or when the save does not set _isSaved, the list is put
    ''' back to the current type.
    ''' </summary>
    Private Sub qcmbRecordType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbRecordType.SelectedValueChanged
        If booFormLoaded Then
            ' Second entry raised by putting the list back: the flag is cleared and the handler
            ' stops, so the prompt is not shown twice.
            If booResettingType Then
                booResettingType = False
                Exit Sub
            End If
            If _isDirty = True Then
                Dim result As DialogResult = MessageBox.Show("You have unsaved changes for this type. Do you want to save them before loading the new one?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Cancel Then
                    booResettingType = True
                    qcmbRecordType.SelectedValue = strCurrentType
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    SaveData()
                    If _isSaved = False Then
                        booResettingType = True
                        qcmbRecordType.SelectedValue = strCurrentType
                        Exit Sub
                    End If
                End If
            End If
            ' On No the pending edits are dropped here. strCurrentType is updated after the main
            ' form's GetCrossReference and before SetColumnDropDown, which reads it to pick the
            ' code column's lookup table.
            _frmmain.GetCrossReference(qcmbRecordType.SelectedValue.ToString, _frmmain.cboDistricts.SelectedItem.ToString().PadLeft(3, "0"), "", "", "", False, False, True)
            strCurrentType = qcmbRecordType.SelectedValue.ToString
            SetColumnDropDown()

            _isDirty = False

        End If

    End Sub

#Region " Report launcher "

    ''' <summary>
    ''' Report request parameters whose ToString builds a fixed-layout request: district, full year,
    ''' site number, stream file, district again, fiscal year, report option number, report title
    ''' and the reserved tail.
    ''' </summary>
    Public Class STTRequestParms : Implements IReportRequestParms

        Private _dist As String
        Private _FY As String
        Private _siteNumber As String = "0000"
        Private _streamFile As String = "STT100ST.!PJSCH.!PACT"
        Private _ReportOption As ReportTitleOption
        Private _Date As Date = TELTANORDateTimePicker.ZERO_DATE

        Private _MonthYear As String = "    "
        Private _YTD As String = "N"
        Private _PayrollCycleCode As String = "   "
        Private _SummaryFlag As String = " "
        Private _AddFiscalYear As String = "N"
        Private _SSN As String = "       "
        Private _ssnMask As String
        ''' <summary>
        ''' Reserved tail, 3876 spaces by default, appended last by ToString; a shorter or longer
        ''' Rfu changes the request length by the same amount.
        ''' </summary>
        Private _rfu As String = Space(3876)

        ''' <summary>
        ''' Used as the StringBuilder's starting capacity in ToString; the built length is whatever
        ''' the appended fields add up to.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000


        Public Sub New()

            ' do nothing

        End Sub

        ''' <summary>
        ''' Only Dist, FY, Date and SiteNumber are set here; the other fields keep their declared defaults.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional siteNumber As String = "0000")

            MyBase.New()

            Me.Dist = dist
            Me.FY = fy
            Me.[Date] = osDate
            Me.SiteNumber = siteNumber


        End Sub

        ''' <summary>
        ''' Fields are appended in fixed order with no separators, so each field's position depends
        ''' on the lengths of those before it. SiteNumber and FY are appended as they stand, with no
        ''' fitting, and MonthYear, YTD, PayrollCycleCode, SummaryFlag, AddFiscalYear and SSN are
        ''' not written.
        ''' </summary>
        Public Function ToString() As String Implements IReportRequestParms.ToString

            Dim stb As New StringBuilder(SIZE)
            ' Dist is written twice, fitted to 3 characters here and to 2 further on, both with
            ' '0' as fill.
            stb.Append(CoreRoutines.GetFixedLengthString(Me.Dist, 3, "0"c, False))

            stb.Append(getFullYear(FY))

            stb.Append(SiteNumber)
            stb.Append(CoreRoutines.GetFixedLengthString(Me.StreamFile, 30, " "c, True))
            stb.Append(CoreRoutines.GetFixedLengthString(Me.Dist, 2, "0"c, False))
            stb.Append(Me.FY)
            ' The option goes in as its integer text, whose width varies: SUB_TEACH_ASSN_UPDATE
            ' gives "10", the default 0 gives "0".
            stb.Append(CInt(Me.ReportOption))
            ' The title is looked up by the option number and fitted to 50 characters with space
            ' fill.
            stb.Append(CoreRoutines.GetFixedLengthString(GetReportTitle(CInt(Me.ReportOption)), 50, " "c, True))
            Select Case Me.ReportOption
            End Select
            stb.Append(_rfu)

            Return stb.ToString

        End Function
        Public Property Dist() As String
            Get
                Return _dist
            End Get
            Set(ByVal value As String)
                _dist = value

            End Set
        End Property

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
        Public Property StreamFile() As String
            Get
                Return _streamFile
            End Get
            Set(ByVal value As String)
                _streamFile = value
            End Set
        End Property

        Public Property SiteNumber() As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal value As String)
                _siteNumber = value
            End Set
        End Property
        Friend Property ReportOption() As ReportTitleOption
            Get
                Return _ReportOption
            End Get
            Set(ByVal value As ReportTitleOption)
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

#End Region

End Class
