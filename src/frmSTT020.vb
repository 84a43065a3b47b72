' Loads import records for a chosen district, year and optional batch number into an editable
' grid, lets the user edit them with per-column key filters and code dropdowns, and writes them
' back through ImportData. The constructor binds the grid's designer columns to
' ImportData.ImportDT and runs the start-up chores. Load then fills the record-command, job-status
' and district lists. Search fetches the GLDSYS district record to configure account entry before
' filling ImportDT, and Save reports whether every changed row was updated. Account lookup opens
' an external lookup screen and polls GLLookupWrapper.AccountReturned on a background worker, then
' marshals the result back to the UI thread. A nested STTRequestParms class turns report-request
' fields into one fixed-layout string.
Imports System.ComponentModel
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase.GLLookupWrapper
Imports System.Text

Public Class frmSTT020
    Inherits VirtualMaintForm

#Region "Funtions defined to be used by parameters and Grid"

    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

    ''' <summary>
    ''' Guard set while a search or save runs. Both handlers return at once while it is True and
    ''' reset it in a Finally block, so a second click during the work is ignored.
    ''' </summary>
    Private booBtnProcessing As Boolean
    ''' <summary>
    ''' Upper bound 100 gives 101 slots, shared in parallel with arrayDisName. PopulateDisNo fills
    ''' both, including the user's own district when it has to be added, and sorts them together;
    ''' slots it does not fill stay Nothing and are skipped.
    ''' </summary>
    Private arrayDisNo(100) As String
    Private arrayDisName(100) As String

#End Region
    'fix STT20-3
#Region "Member Variables"
    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False
    Private _caller As Object
    Private _currReportReqParms As STTRequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    Private _currOutStandingDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currWarrantType As String = Nothing
    Private _SSManager As TELTANORStatusStripManager
    Private _repOption As ReportTitleOption

    ''' <summary>
    ''' ReadOnly fixes the reference to the STT1XX presets object from STTPresets.DefaultSTTPresets.
    ''' LoadPresets, SavePresets, ClearPresets and the closing handler all reach it through
    ''' CurrPresets.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    ''' <summary>
    ''' Payroll-cycle code to description map. Being a SortedList, it keeps keys in sorted order,
    ''' which decides which code wins in GetPayrollCycleCode when descriptions repeat.
    ''' </summary>
    Private _slPayrollCycle As SortedList(Of String, String) = New SortedList(Of String, String)

#End Region

#Region "Other Declarations"
    Private _dtAbs As DataTable
    Private CurrentEmployee As Employee.EMP_DATA
    Private _CurrEmp As Employee
    ''' <summary>
    ''' Backing table for qcmbDistrict, with Value holding the district number and Description the
    ''' text shown.
    ''' </summary>
    Private dtDistricts As System.Data.DataTable = New DataTable("dtDistricts")
    ''' <summary>
    ''' Only the first character is read, by SubstituteToControls, so it must be non-empty before
    ''' that method runs.
    ''' </summary>
    Private _EMPMASK As String
    Private booSearchPerformed As Boolean

    ''' <summary>
    ''' The grid is bound to this instance's ImportDT in the constructor; search fills it through
    ''' GetImportRecords and save writes it back through SaveImportRecords.
    ''' </summary>
    Private ImportRecords As New ImportData
    Private dtJobStatus As DataTable = New DataTable("dtJobStatus")
    ''' <summary>
    ''' Lookup tables for the two combo-box columns. They are filled once by LoadHardCodedDropdowns
    ''' and bound through ValueMember and DisplayMember.
    ''' </summary>
    Private dtRecordCommand As DataTable = New Datatable("dtRecordCommand")

#End Region

#Region "Class Defintion"

    Private _AccountTitle As String = ""
    ''' <summary>
    ''' Account formatter that the constructor sets up from _CurrGLDSYSDistrict. UpdateClipText
    ''' feeds it the looked-up account and writes its FormattedText into the grid.
    ''' </summary>
    Private internalAcctControl As New TELTANORAccountClass

    ''' <summary>
    ''' Replaced on every search by the record for the selected district and typed year.
    ''' SetupGridAcct reads its account field layout from here.
    ''' </summary>
    Dim _CurrGLDSYSDistrict As GLDSYS.DISTRICT

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor for opening from a navigation node. After designer setup it configures the
    ''' account class, binds the grid with explicit column mappings and runs the shared start-up
    ''' chores; _repOption keeps its default value on this path.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal maintReq As MaintRequest)

        MyBase.New(caller, referenceNode, maintReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' At this point no search has yet assigned _CurrGLDSYSDistrict, so the account class is
        ' set up from the field's initial value.
        Call SetUpAccountClass(internalAcctControl, _CurrGLDSYSDistrict)


        'Set the datagridview datasource to an empty DT

        With qgrdWeek
            ' Only the designer columns are shown. Each DataPropertyName below must equal an
            ' ImportDT column name exactly, spelling and spaces included, or that column binds to
            ' nothing and stays empty.
            .AutoGenerateColumns = False

            .DataSource = ImportRecords.ImportDT

         'need to set all of the dataproperty names for the columns on the grid

            colAbsenceCode.DataPropertyName = "Absence Code"
            colABSFlag.DataPropertyName = "ABS Flag"
            colAccount.DataPropertyName = "Account"
            colBatchNumber.DataPropertyName = "BatchNumber"
            colBudgetCode.DataPropertyName = "Budget Code"
            colCalendarCode.DataPropertyName = "Calendar Code"
            colChangeAuditDate.DataPropertyName = "Change Audit Date"
            colChangeAuditID.DataPropertyName = "Change Audit ID"
            colChangeAuditTime.DataPropertyName = "Change Audit Time"
            colChangeAuditType.DataPropertyName = "Change Audit Type"
            colClassCode.DataPropertyName = "Class Code"
            colClassDesc.DataPropertyName = "Class Desc"
            colClassPayRate.DataPropertyName = "Class Pay Rate"
            colCreateAuditDate.DataPropertyName = "Create Audit Date"
            colCreateAuditID.DataPropertyName = "Create Audit ID"
            colCreateAuditTime.DataPropertyName = "Create Audit Time"
            colCreateAuditType.DataPropertyName = "Create Audit Type"
            colDeleteBudgetCode.DataPropertyName = "Delete Budget Code"
            colDistrict.DataPropertyName = "District"
            colEmpAccessID.DataPropertyName = "Emp Access ID"
            colEmpEndTime.DataPropertyName = "Employee End Time"
            colEmpExtID.DataPropertyName = "Emp External ID"
            colEmpJobDuration.DataPropertyName = "Employee Job Duration"
            colEmpName.DataPropertyName = "Emp Name"
            colEmpSSN.DataPropertyName = "Emp SSN"
            colEmpStartTime.DataPropertyName = "Employee Start Time"
            colExportDate.DataPropertyName = "Export Date"
            colExportTime.DataPropertyName = "Export Time"
            colImportStatus.DataPropertyName = "Import Status"
            colJobCode.DataPropertyName = "Job Code"
            colJobDayofWeek.DataPropertyName = "JobDayofWeek"
            colJobEndDate.DataPropertyName = "Job End Date"
            colJobLocation.DataPropertyName = "Job Location"
            colJobNumber.DataPropertyName = "Job Number"
            colJobStartDate.DataPropertyName = "Job Start Date"
            colJobStatus.DataPropertyName = "Job Status"
            colLocationName.DataPropertyName = "Location Name"
            colPayFlag.DataPropertyName = "Pay Flag"
            colReasonCode.DataPropertyName = "Reason Code"
            colReasonName.DataPropertyName = "Reason Name"
            colRecordCommand.DataPropertyName = "RecordCommand"
            colRecordNumber.DataPropertyName = "RecordNumber"
            colRecordType.DataPropertyName = "RecordType"
            colRecSeqNum.DataPropertyName = "RecordSeqNumber"
            colSpecificSubAccessID.DataPropertyName = "Specific Sub Acess ID"
            colSpecificSubName.DataPropertyName = "Specific Sub Name"
            colSubConsecutiveDays.DataPropertyName = "Sub Consecutive Days"
            colSubConsecutiveStart.DataPropertyName = "Sub Consecutive Start"
            colSubEndTime.DataPropertyName = "Sub End Time"
            colSubStartTime.DataPropertyName = "Sub Start Time"
            colSubstituteAcceptDate.DataPropertyName = "Sub Accept Date"
            colSubstituteAcceptTime.DataPropertyName = "Sub Accept Time"
            colSubstituteAccessID.DataPropertyName = "Sub Access ID"
            colSubstituteCallbackNo.DataPropertyName = "Sub Callback No"
            colSubstituteExternalID.DataPropertyName = "Sub External ID"
            colSubstituteLevel.DataPropertyName = "Sub Level"
            colSubstituteName.DataPropertyName = "Sub Name"
            colSubstitutePayRate.DataPropertyName = "Sub Pay Rate"
            colSubstituteSSN.DataPropertyName = "Sub SSN"
            colSubstituteStatus.DataPropertyName = "Sub Status"
            colSubTimeWorked.DataPropertyName = "Sub Time Worked"
            colVerifyAuditDate.DataPropertyName = "Verify Audit Date"
            colVerifyAuditID.DataPropertyName = "Verify Audit ID"
            colVerifyAuditTime.DataPropertyName = "Verify Audit Time"
            colVerifyAuditType.DataPropertyName = "Verify Audit Type"
            colYear.DataPropertyName = "Year"
            colUpdateStatus.DataPropertyName = "Update Status"
            ' The hidden edit flag. qgrdWeek_CellValueChanged writes "Yes" into this column for
            ' any row whose cell changes.
            colLineChanged.DataPropertyName = "colLineChanged"


        End With

        ' Both constructors end here, so toolbar icons, the status strip and presets are ready
        ' before Load runs.
        PeformStartupChores()
    End Sub
    ''' <summary>
    ''' Constructor for report-style use. It skips the grid binding and account setup and stores the
    ''' option that SaveData and ValidateData switch on and that Load passes to ShowControls.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal parms As STTRequestParms, ByVal [option] As ReportTitleOption)
        MyBase.New(caller, maintReq)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _repOption = [option]

        PeformStartupChores()
    End Sub
    ''' <summary>
    ''' Rebuilds grid columns from the bound table's schema, but only when the grid already has
    ''' columns. The data source must be a DataTable: CType throws on any other type, and the column
    ''' loop fails on Nothing.
    ''' </summary>
    Private Sub setGridFormat(ByRef dGrid As TELTANORGridNET)
        ''Grid must set to allowaddnew false to enable setting autoormatpage and lineouterline propert'
        With dGrid
            .AllowAddNew = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .BackgroundColor = BackColor
            .RowHeadersVisible = True
            .Editable = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            'Build Columns

            If .Columns.Count <> 0 Then
                Dim StreamDT As DataTable = CType(dGrid.DataSource, DataTable)
                ' The grid is detached while columns are added and reattached to the same table
                ' after the loop.
                dGrid.DataSource = Nothing
                For Each StreamDC As DataColumn In StreamDT.Columns
                    Dim idx As Integer = StreamDC.Ordinal
                    ' DateTime columns get a nullable calendar column that shows an empty string
                    ' for null values. String and Double columns get a plain text column.
                    If StreamDC.DataType Is System.Type.GetType("System.DateTime") Then
                        'add DateTimePickerColumn for DateTime Column
                        Dim DPColumn As New TELTANORNullableCalendarColumn
                        DPColumn.DefaultCellStyle.NullValue = ""
                        DPColumn.Name = StreamDC.ColumnName
                        dGrid.Columns.Add(DPColumn)
                    End If
                    If StreamDC.DataType Is System.Type.GetType("System.String") Or StreamDC.DataType Is System.Type.GetType("System.Double") Then
                        'add TextBoxColumn for String or Double Column
                        Dim TBcolumn As New DataGridViewTextBoxColumn
                        TBcolumn.Name = StreamDC.ColumnName
                        dGrid.Columns.Add(TBcolumn)
                    End If
                    ' Binding and header text are set on the grid column at the DataColumn's
                    ' ordinal, so grid column positions are expected to follow the table's column
                    ' order.
                    dGrid.Columns(StreamDC.Ordinal).DataPropertyName = StreamDC.ColumnName
                    dGrid.Columns(StreamDC.Ordinal).HeaderText = StreamDC.ColumnName
                Next StreamDC
                dGrid.DataSource = StreamDT
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' The numeric value matters: STTRequestParms.ToString writes it as text and passes it to
    ''' GetReportTitle, so changing 10 changes both the request string and the title.
    ''' </summary>
    Public Enum ReportTitleOption

        SUB_TEACH_ASSN_UPDATE = 10
    End Enum

   

    Private Sub ShowControls(ByVal [option] As ReportTitleOption)


    End Sub

    ''' <summary>
    ''' Order matters. DisplayStatus goes through SSManager, which is created here, so no status
    ''' message can be shown before this point; dates are cleared before presets load.
    ''' </summary>
    Private Sub PeformStartupChores()
        SetupToolbarAndMenus()


        _SSManager = New TELTANORStatusStripManager(Me)

        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.DropDown)

        ' Sets the strip to progress mode and add mode; the boolean flags are passed to the
        ' manager as shown.
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.ProgressMode, DATA_FORM_MODE.ADD_MODE)

        ClearDatesOnForm(Me)

        PopulateWarrantTypes()

        LoadPresets()

    End Sub



    Private Sub LoadPresets()

        With CurrPresets
            If .RetainPresets Then

            Else

            End If

            isZeroDate(.OADate)

        End With
    End Sub

    Private Sub SavePresets()
        With CurrPresets

        End With
    End Sub

    Private Sub ClearPresets()
        ' Resets the shared presets object reached through CurrPresets.
        CurrPresets.ClearPreset()
    End Sub

    Private Sub PopulateWarrantTypes()

    End Sub

    ''' <summary>
    ''' Icons are fetched by resource key and converted to bitmaps. Save and the save-preset menu
    ''' share one icon, and search button and menu share another.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSave.ToolTipText = "Save [F9]"

        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbFindData.Image = TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap
        tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap
    End Sub

    Public Overrides Sub ClearForm()

    End Sub

    ''' <summary>
    ''' Both overloads simply close the form; the caller argument is not used. Closing raises
    ''' FormClosing, which saves presets and settings.
    ''' </summary>
    Public Overrides Sub CloseForm()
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

    ''' <summary>
    ''' Every status message goes through here to the status strip. frmSTT020_KeyPress passes
    ''' Nothing to clear it.
    ''' </summary>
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
    ''' Shows the current report response in the status strip and returns its IsOK.
    ''' CurrReportRequestResponse is read as it stands, so it has to be assigned before this is
    ''' called.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean

        Select Case _repOption
            Case ReportTitleOption.SUB_TEACH_ASSN_UPDATE

        End Select

        DisplayStatus(CurrReportRequestResponse.ToString)
        Return CurrReportRequestResponse.IsOK
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Refreshes through GetData first. The Select on _repOption then falls through to Return False
    ''' for every option.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()
        With Me
            Select Case _repOption
                Case ReportTitleOption.SUB_TEACH_ASSN_UPDATE

            End Select

            Return False

        End With

    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

    Friend Property EMPMASK() As String
        Get
            Return _EMPMASK
        End Get
        Set(ByVal Value As String)
            _EMPMASK = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only view of _currPresets, used by every preset routine and by the closing handler.
    ''' </summary>
    Friend ReadOnly Property CurrPresets() As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get


    End Property

    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal Value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = Value
        End Set
    End Property

    ''' <summary>
    ''' Public getters with private setters, so only this form can change these values.
    ''' </summary>
    Public Property CurrOutStandingDate() As Date
        Get
            Return _currOutStandingDate
        End Get
        Private Set(ByVal Value As Date)
            _currOutStandingDate = Value
        End Set
    End Property

    Public Property CurrWarrantType() As String
        Get
            Return _currWarrantType
        End Get
        Private Set(ByVal Value As String)
            _currWarrantType = Value
        End Set
    End Property

    'fix STT20-3
    Public Property Caller() As Object
        Get
            Return _caller
        End Get
        Private Set(ByVal Value As Object)
            _caller = Value
        End Set
    End Property

    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Public Property CurrReportReqParms() As STTRequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal Value As STTRequestParms)
            _currReportReqParms = Value
        End Set
    End Property

#Region "Forces focus on tsMain to highlight search button"
    ''' <summary>
    ''' Hovering over the toolbar moves focus to it; any exception from Focus is swallowed so the
    ''' hover never interrupts the user.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Form Loaded Events - Loads form, gets screen info and sets"
    ''' <summary>
    ''' Presets are written only when RetainPresets is set. Window and grid layout are saved on
    ''' every close, unless SaveSettings finds the form minimized.
    ''' </summary>
    Private Sub frmSTT020_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Restores size and grid layout under the key "frmSTT020", which must match the key
    ''' SaveSettings writes. It falls back to 927 by 691 and holds the form to at least 635 by 369.
    ''' </summary>
    Private Sub LoadFormDimensions()

        SaveCustomSettings.LoadFormSettings(Me, "frmSTT020", 927, 691)
        SaveCustomSettings.LoadGridSettings(qgrdWeek, True, True, True, "frmSTT020")

        ' *** Here Is a quick way to validate the minimum and maximum length and height of the form ***
        CoreRoutines.ValidateFormSizing(Me, 635, 369, 0, 0, -1, -1, -1, -1)

    End Sub

    Private Sub SaveSettings()
        ' Skipped while minimized, so stored layout is only ever taken from a restored or
        ' maximized window.
        If WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        SaveCustomSettings.SaveFormSettings(Me, "frmSTT020")
        SaveCustomSettings.SaveGridSettings(qgrdWeek, True, True, True, "frmSTT020")

    End Sub

    ''' <summary>
    ''' Any key press clears the status message; exceptions are swallowed.
    ''' </summary>
    Private Sub frmSTT020_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try


            DisplayStatus(Nothing)
            
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Layout is restored first, then the dropdown tables are bound to their grid columns, then the
    ''' district combo is filled and the user's district selected, and finally ShowControls gets the
    ''' report option.
    ''' </summary>
    Private Sub frmSTT020_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        LoadFormDimensions()
        ' This is to load any dropdowns whose values are immutable
        LoadHardCodedDropdowns()
        ''get districts
        PopulateDisNo()
        ShowControls(_repOption)
    End Sub

    ''' <summary>
    ''' Builds the code tables for the two combo columns; grid cells store the one-letter Value and
    ''' show the Description. Clear empties rows but not columns, so this must run only once per
    ''' form, because adding an existing Value column again throws.
    ''' </summary>
    Private Sub LoadHardCodedDropdowns()

        With dtRecordCommand
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            Dim row As System.Data.DataRow
            row = .NewRow
            row("Value") = "A"
            row("Description") = "Add"
            .Rows.Add(row)
            row = .NewRow
            row("Value") = "C"
            row("Description") = "Change"
            .Rows.Add(row)
            ' Record command codes: A shows as Add and C as Change.
            colRecordCommand.DataSource = dtRecordCommand
            colRecordCommand.ValueMember = "Value"
            colRecordCommand.DisplayMember = "Description"
        End With

        With dtJobStatus
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")
            Dim row As System.Data.DataRow
            row = .NewRow
            row("Value") = "O"
            row("Description") = "Open"
            .Rows.Add(row)
            row = .NewRow
            row("Value") = "A"
            row("Description") = "Active"
            .Rows.Add(row)
            row = .NewRow
            row("Value") = "F"
            row("Description") = "Finished"
            .Rows.Add(row)
            row = .NewRow
            row("Value") = "V"
            row("Description") = "Verified"
            .Rows.Add(row)
            row = .NewRow
            row("Value") = "C"
            row("Description") = "Cancelled"
            .Rows.Add(row)
            ' Job status codes: O, A, F, V and C map to Open, Active, Finished, Verified and
            ' Cancelled. These are a separate table from the command codes, so the shared letters
            ' A and C do not clash.
            colJobStatus.DataSource = dtJobStatus
            colJobStatus.ValueMember = "Value"
            colJobStatus.DisplayMember = "Description"
         End With

    End Sub

    'Fills the district number list
    Private Sub PopulateDisNo()

        ' Every entry in _DistrictsDictionary is cast to PERPAY.DISTRICT, so any other type
        ' throws. Only numbers greater than zero get a row, shown as "number - name", and CInt
        ' throws on a non-numeric number. Like LoadHardCodedDropdowns, this adds columns and so
        ' must run once.
        With dtDistricts
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")

            Dim row As System.Data.DataRow
            Dim intCounter As Integer = 0
            Dim booUserFound As Boolean
            Dim stDINo As String
            Dim stTitle As String
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary

                stDINo = CType(kvp.Value, PERPAY.DISTRICT).No
                stTitle = CType(kvp.Value, PERPAY.DISTRICT).Name

                ' The match is checked before the greater-than-zero filter, so a user district
                ' that parses to zero counts as found but still gets no row.
                If stDINo = TELTANORClass.UserDiNo Then
                    booUserFound = True
                End If

                If CInt(stDINo) > 0 Then
                    arrayDisNo(intCounter) = stDINo
                    arrayDisName(intCounter) = stDINo & " - " & stTitle
                    intCounter = intCounter + 1
                End If
            Next

            ' Adds the user's district with a blank description when the dictionary lacks it, so
            ' the SelectedValue assignment at the end can still find it.
            If booUserFound = False Then
                arrayDisNo(intCounter) = TELTANORClass.UserDiNo
                arrayDisName(intCounter) = " "
            End If

            ' Sort arrays 
            Array.Sort(Of String, String)(arrayDisNo, arrayDisName)

            Dim i As Integer
            ' Array.Sort orders both arrays by district number as strings, with Nothing entries
            ' first, and those are skipped here. Example: "005" Alpha and "002" Beta plus a
            ' missing user district "009" produce rows 002, 005 and 009. Because the sort compares
            ' strings, unpadded "10" would sort before "9".
            For i = 0 To arrayDisNo.Length - 1
                If Not (arrayDisNo(i) Is Nothing) Then
                    row = dtDistricts.NewRow
                    row("Value") = arrayDisNo(i)
                    row("Description") = arrayDisName(i)
                    dtDistricts.Rows.Add(row)
                End If
            Next

            ' Set combo
            qcmbDistrict.DataSource = dtDistricts
            qcmbDistrict.ValueMember = "Value"
            qcmbDistrict.DisplayMember = "Description"

            ' Preselects the signed-in user's district, which the code above guarantees is in the
            ' list unless it parsed to zero.
            qcmbDistrict.SelectedValue = TELTANORClass.UserDiNo
        End With

    End Sub

    ''' <summary>
    ''' Returns at once for a Nothing substitute. When EMPMASK starts with a digit n, the first n
    ''' characters of CurrentEmployee.SSN are replaced by zeros: n = 4 and SSN 123456789 give
    ''' 000056789. CurrentEmployee.SSN must be at least n characters long, or Substring throws.
    ''' </summary>
    Private Sub SubstituteToControls(ByVal dsub As D_SUBSTITUTE)

        If dsub Is Nothing Then

            Exit Sub

        End If

        With dsub
            Dim BE_mask As String = EMPMASK.Substring(0, 1)

            Select Case BE_mask
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    ' Implicit string-to-Integer conversion. It is only reached when the character
                    ' is a digit, so the conversion cannot fail here.
                    Dim BE_int As Integer = EMPMASK.Substring(0, 1)
                    Dim BE_ssn As String = CurrentEmployee.SSN
                    Dim BE_az As String = "000000000"
                    Dim BE_s1 As String = BE_az.Substring(0, BE_int)
                    Dim BE_s2 As String = BE_ssn.Substring(BE_int)
                    BE_ssn = BE_s1 + BE_s2
                    FormatSSN(BE_s1)

                Case "L"
                Case "R"
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Reverse lookup from description to code. It returns Nothing when the list is empty or the
    ''' description is absent; IndexOfValue takes the first match, so a repeated description yields
    ''' the lowest matching code in sort order.
    ''' </summary>
    Private Function GetPayrollCycleCode(ByVal sDesc As String) As String

        If _slPayrollCycle.Count = 0 Then Return Nothing

        If _slPayrollCycle.ContainsValue(sDesc) Then

            Return _slPayrollCycle.Keys(_slPayrollCycle.IndexOfValue(sDesc))

        Else

            Return Nothing

        End If

    End Function

    ''' <summary>
    ''' Lookup from code to description, returning Nothing when not found. An empty list returns
    ''' before ContainsKey runs, so a Nothing code only throws an ArgumentNullException once the
    ''' list has entries.
    ''' </summary>
    Private Function GetPayrollCycleDesc(ByVal sCode As String) As String

        If _slPayrollCycle.Count = 0 Then Return Nothing
        If _slPayrollCycle.ContainsKey(sCode) Then

            Return _slPayrollCycle.Item(sCode)

        Else

            Return Nothing

        End If

    End Function


    Private Sub qgrdWeek_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdWeek.CellClick

    End Sub

    Private Sub qgrdWeek_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles qgrdWeek.CellValidating

    End Sub

    Private Sub qgrdWeek_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgrdWeek.CellValueChanged
        ' Row index -1 is the header row. Every data-row change marks that row's colLineChanged
        ' cell with "Yes".
        If e.RowIndex <> (-1) Then

            qgrdWeek.Item("colLineChanged", e.RowIndex).Value = "Yes"

        End If
        
    End Sub

    ''' <summary>
    ''' DataGridView reuses editing controls between cells. Both key filters are therefore removed
    ''' first, so filters never pile up or carry over into a column that should accept any text.
    ''' </summary>
    Private Sub qgrdWeek_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles qgrdWeek.EditingControlShowing


        Dim tb As DataGridViewTextBoxEditingControl
        Dim cb As DataGridViewComboBoxEditingControl

        tb = TryCast(e.Control, DataGridViewTextBoxEditingControl)
        If tb IsNot Nothing Then
            RemoveHandler tb.KeyPress, AddressOf txtboxNumeric_KeyPress
            RemoveHandler tb.KeyPress, AddressOf txtboxDouble_KeyPress
        End If

        ' The filter is chosen by the grid's current column, not by a column index carried on the
        ' event.
        Dim confirmCol As DataGridViewColumn = qgrdWeek.Columns.Item(qgrdWeek.GetCurrentColumn)
        Select Case confirmCol.Name

            Case colJobStatus.Name, _
            colRecordCommand.Name

                ' Combo columns get autocomplete with suggest-and-append against their own list
                ' items.
                cb = e.Control
                cb.AutoCompleteSource = AutoCompleteSource.ListItems
                cb.AutoCompleteMode = AutoCompleteMode.SuggestAppend

            ' These columns accept only digits and backspace.
            Case colDistrict.Name, _
            colJobNumber.Name, _
            colEmpAccessID.Name, _
            colSubstituteAccessID.Name, _
            colSubstituteLevel.Name, _
            colSubstituteCallbackNo.Name, _
            colSpecificSubAccessID.Name, _
            colChangeAuditID.Name, _
            colVerifyAuditID.Name, _
            colCreateAuditID.Name, _
            colSubConsecutiveDays.Name

                tb = e.Control
                AddHandler tb.KeyPress, AddressOf txtboxNumeric_KeyPress

            ' Time worked also accepts a decimal point.
            Case colSubTimeWorked.Name

                tb = e.Control
                AddHandler tb.KeyPress, AddressOf txtboxDouble_KeyPress

        End Select
    End Sub

    ''' <summary>
    ''' The checks run in order. First anything outside codes 48 to 57 ('0' to '9') is swallowed,
    ''' then '.' (46) and backspace (8) are let through again. So '5' passes, 'a' is blocked, '.' is
    ''' blocked and then re-allowed, and other control characters such as Ctrl+C (3) stay blocked.
    ''' </summary>
    Private Sub txtboxDouble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then

            e.Handled = True

        End If

        If CStr(e.KeyChar) = "." Then

            e.Handled = False

        End If

        If Asc(e.KeyChar) = 8 Then

            e.Handled = False

        End If

    End Sub

    ''' <summary>
    ''' Same as txtboxDouble_KeyPress but without the decimal-point exception: only '0' to '9' and
    ''' backspace get through.
    ''' </summary>
    Private Sub txtboxNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
            e.Handled = True
        End If

        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If


    End Sub

    ''' <summary>
    ''' A year is required. The district combo must have a selection, or SelectedValue.ToString
    ''' throws; the Finally block still restores the cursor and the guard flag, but the exception
    ''' propagates.
    ''' </summary>
    Private Sub tsbFindData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFindData.Click, tsmSearch.Click
        If booBtnProcessing = True Then Exit Sub

        If Trim(qtxtYear.Text) = "" Then
            DisplayStatus("Year is required.")
            qtxtYear.Focus()
            Exit Sub
        End If

        booBtnProcessing = True
        Me.Cursor = Cursors.WaitCursor
        Try

        Dim strDI As String = qcmbDistrict.SelectedValue.ToString
        Dim strFY As String = qtxtYear.Text

        ' The year goes to the GLDSYS lookup as typed, while GetImportRecords below receives it
        ' through getFullYear.
        _CurrGLDSYSDistrict = _DistrictRecord.GLDSYSDistrict(strDI, strFY)
        ' With no account field lengths the Account column becomes read-only. Otherwise it becomes
        ' editable and the grid's account class is rebuilt for this district and year.
        If _CurrGLDSYSDistrict.AcFieldLen Is Nothing Then
            colAccount.ReadOnly = True
        Else
            colAccount.ReadOnly = False
            SetupGridAcct(qgrdWeek)
        End If

        ' The batch number is trimmed, so a blank box passes an empty string.
        ImportRecords.GetImportRecords(qcmbDistrict.SelectedValue.ToString, getFullYear(qtxtYear.Text), Trim(qtxtBatchNumber.Text))

        Finally
        booBtnProcessing = False
        Me.Cursor = Cursors.Default
        End Try

        ' Checked after the Finally block, so the message appears once the cursor is back to
        ' normal.
        If ImportRecords.ImportDT.Rows.Count = 0 Then
            DisplayStatus("No records found for this District/Year/Batch Number.")
        End If


    End Sub

    ''' <summary>
    ''' Runs on the worker thread and polls GLLookupWrapper.AccountReturned every 100 ms. Trim turns
    ''' Nothing into "", so the loop ends only when a non-blank account appears, then hands it to
    ''' UpdateAccountClass. Exceptions are swallowed.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim clipText As String = ""
            Dim strippedAcct As String = ""
            Do While Trim(strippedAcct).Length <= 0
                clipText = GLLookupWrapper.AccountReturned
                strippedAcct = clipText
                System.Threading.Thread.Sleep(100)
            Loop
            UpdateAccountClass(clipText)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's account class from _CurrGLDSYSDistrict. The flags are always reset.
    ''' Field layout, preset and Setup are applied only when GlDiNo is non-empty, and the grid then
    ''' keeps a reference to that district.
    ''' </summary>
    Friend Sub SetupGridAcct(ByRef Grid As TELTANORGridNET)
        'This sub needs to be updated on account id change or year change
        On Error Resume Next

        Grid.GlobalAccountClass.ClearAcctInfo()
        Grid.GlobalAccountClass.AllowQuestionMark = True
        Grid.GlobalAccountClass.AllowLookUp = True
        Grid.GlobalAccountClass.AllowDropList = False

        If Not String.IsNullOrEmpty(_CurrGLDSYSDistrict.GlDiNo) Then
            Grid.GlobalAccountClass.FldCount = _CurrGLDSYSDistrict.AcNoFields

            ' Visits indexes 0 through AcNoFields - 1, so 4 fields gives 4 passes (0 to 3).
            ' Under On Error Resume Next, any failing assignment is skipped and setup continues
            ' with the next statement.
            For I As Integer = 0 To _CurrGLDSYSDistrict.AcNoFields - 1
                Grid.GlobalAccountClass.FldLen(I) = _CurrGLDSYSDistrict.AcFieldLen(I)

                Grid.GlobalAccountClass.FldDelimiter(I) = CStr(_CurrGLDSYSDistrict.AcFieldDelim(I))
                Grid.GlobalAccountClass.FldDefaultFillChar(I) = "?"
                ' Field type "A", in either case, makes a field non-numeric and any other type
                ' numeric; for example, types N, a, N give True, False, True.
                If UCase(_CurrGLDSYSDistrict.AcFieldType(I)) = "A" Then
                    Grid.GlobalAccountClass.FldNumeric(I) = False
                Else
                    Grid.GlobalAccountClass.FldNumeric(I) = True
                End If
            Next

            Dim strPreset As String = ""
            ' Padding an empty string gives AcctclassLen spaces, so a length of 12 gives twelve
            ' blanks as the preset.
            strPreset = strPreset.PadRight(_CurrGLDSYSDistrict.AcctclassLen, " ")
            Grid.GlobalAccountClass.FldPresetAllFields = strPreset
            ' Setup runs after every field property is assigned, so it sees the complete layout.
            Grid.GlobalAccountClass.Setup()
            Grid.GlobalGLDSYSDistrict = _CurrGLDSYSDistrict
        End If
    End Sub

    ''' <summary>
    ''' Fills the lookup's session, district, year, site and data name from TELTANORClass; DATAName
    ''' joins "AccountEntryList", the user's district and the user's year with no separator. A
    ''' non-zero InitLookup shows a message box and starts nothing. Otherwise the lookup opens,
    ''' filtered by acctClass unless it is empty, and the worker starts polling for the chosen
    ''' account.
    ''' </summary>
    Private Sub LaunchAccountLookup(ByVal acctClass As String)

        Try
            Cursor.Current = Cursors.WaitCursor
            DisplayStatus("Loading account lookup")
            ' DoEvents lets the status message paint before the lookup loads.
            Application.DoEvents()

            DontReturnAcct = False

            SessionID = TELTANORClass.SessionID
            UserDI = TELTANORClass.UserDiNo
            UserYR = TELTANORClass.UserYear
            UserSite = TELTANORClass.UserSite
            DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear


            Dim init As Integer = InitLookup()
            If Not init = 0 Then
                MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            Else

                Try
                    DisplayStatus(String.Empty)
                    If Not String.IsNullOrEmpty(acctClass) Then
                        ShowLookUp(acctClass)
                    Else
                        ShowLookUp(Nothing)
                    End If

                    ' The busy check stops a second poll from starting while one is still waiting
                    ' for a result.
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync()
                    End If
                Catch ex As Exception
                End Try
            End If

            DisplayStatus(String.Empty)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same sequence as the overload above, with the lookup always opened unfiltered.
    ''' </summary>
    Private Sub LaunchAccountLookup()

        Try
            Cursor.Current = Cursors.WaitCursor
            DisplayStatus("Loading account lookup")
            Application.DoEvents()
            DontReturnAcct = False

            SessionID = TELTANORClass.SessionID
            UserDI = TELTANORClass.UserDiNo
            UserYR = TELTANORClass.UserYear
            UserSite = TELTANORClass.UserSite
            DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear

            Dim init As Integer = InitLookup()
            If Not init = 0 Then
                MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            Else
                Try
                    DisplayStatus(String.Empty)
                    ShowLookUp(Nothing)
                    If Not BackgroundWorker1.IsBusy Then
                        BackgroundWorker1.RunWorkerAsync()
                    End If
                Catch ex As Exception
                End Try
            End If

            DisplayStatus(String.Empty)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Called from the worker thread. BeginInvoke queues UpdateClipText on the UI thread and
    ''' returns without waiting for it.
    ''' </summary>
    Private Sub UpdateAccountClass(ByVal clipText As String)

        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()

    End Sub

    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)
    ''' <summary>
    ''' Runs on the UI thread. It reads GLLookupWrapper.AccountReturned again rather than the passed
    ''' text, formats it through internalAcctControl and writes it to column index 32 of the current
    ''' row. Errors are swallowed.
    ''' </summary>
    Private Sub UpdateClipText(ByVal clipText As String)
        Try
            internalAcctControl.ClipText = GLLookupWrapper.AccountReturned

            qgrdWeek.SetCellValue(32, qgrdWeek.GetCurrentRow, internalAcctControl.FormattedText)


        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearAccountTable()
        Try
            Dim gldisDist As GLDSYS.DISTRICT = _CurrGLDSYSDistrict

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' _saveCompleted is reset before either early exit, so a blocked, invalid or partly failed
    ''' save always leaves it False for Save and Close. ValidateChildren aborts the save when any
    ''' child control fails validation.
    ''' </summary>
    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSave.Click, tsmSaveReportPreset.Click
        _saveCompleted = False
        If booBtnProcessing = True Then Exit Sub
        If Not ValidateChildren() Then Exit Sub

       
        Me.Cursor = Cursors.WaitCursor
        booBtnProcessing = True
        Try

        ' A False result means at least one row failed, and the user is pointed to the Update
        ' Status column for details.
        If Not ImportRecords.SaveImportRecords() Then
            DisplayStatus("Some records could not be updated. Check the Update Status column.")
        Else
            DisplayStatus("Update complete.")
            _saveCompleted = True
        End If
        Finally
        Me.Cursor = Cursors.Default

        booBtnProcessing = False
        End Try
   
        
    End Sub

    ''' <summary>
    ''' Set only by tsbSave_Click and read right after it by tsbSaveClose_Click.
    ''' </summary>
    Private _saveCompleted As Boolean

    ''' <summary>
    ''' Save and Close: saves as Save does and closes the form once every changed row was updated.
    ''' </summary>
    Private Sub tsbSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSaveClose.Click, tsmSaveClose.Click
        ' The save handler runs synchronously, so the flag already holds this attempt's result
        ' when it is checked.
        tsbSave_Click(sender, e)
        If _saveCompleted Then CloseForm(Me)
    End Sub

    ''' <summary>
    ''' Prints the form image; the two flags are passed through to the printer as shown.
    ''' </summary>
    Private Sub tsbPrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tsmClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        CloseForm(Me)
    End Sub

#End Region

#Region "STTRequestParms Class"
    ''' <summary>
    ''' Holds report-request fields and serializes them in a fixed order through ToString. SIZE is
    ''' only the StringBuilder's starting capacity.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms
        Public Shared ReadOnly SIZE As Integer = 4000

        Public Sub New()

        End Sub
        ''' <summary>
        ''' The site number defaults to "0000", the same as the field default used by the
        ''' parameterless constructor.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            [Date] = osDate
            Me.SiteNumber = siteNumber
        End Sub
        ''' <summary>
        ''' Writes, in order: Dist fixed to 3 characters with '0' fill, getFullYear(FY), SiteNumber,
        ''' StreamFile fixed to 30 with space fill, Dist again fixed to 2 with '0' fill, FY as
        ''' stored, the option number, the title fixed to 50, and finally Rfu. Each part goes in
        ''' unchanged, so any width change shifts every later field.
        ''' </summary>
        Public Function ToString() As String Implements IReportRequestParms.ToString
            Dim sb As New System.Text.StringBuilder(SIZE)

            sb.Append(CoreRoutines.GetFixedLengthString(Dist, 3, "0"c, False))
            sb.Append(getFullYear(FY))
            sb.Append(SiteNumber)
            sb.Append(CoreRoutines.GetFixedLengthString(StreamFile, 30, " "c, True))
            sb.Append(CoreRoutines.GetFixedLengthString(Dist, 2, "0"c, False))
            sb.Append(FY)
            ' Written as plain decimal text with no padding, so its width follows the value:
            ' SUB_TEACH_ASSN_UPDATE adds the two characters "10".
            sb.Append(CInt(ReportOption))

            sb.Append(CoreRoutines.GetFixedLengthString(GetReportTitle(CInt(ReportOption)), 50, " "c, True))

            Select Case ReportOption


            End Select
            ' Trailing filler. By default it is the 3876 spaces from _rfu, unless Rfu has been
            ' set.
            sb.Append(_rfu)
            Return sb.ToString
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
        Private _dist As String
        Private _FY As String
        ''' <summary>
        ''' Defaults apply to both constructors. The parameterless one never assigns Dist or FY, so
        ''' those stay Nothing until set.
        ''' </summary>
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
        ''' 3876 spaces that end every serialized request unless Rfu is replaced.
        ''' </summary>
        Private _rfu As String = Space(3876)
    End Class
#End Region

End Class
