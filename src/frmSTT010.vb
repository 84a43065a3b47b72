' Edits one week of substitute assignment rows for a single employee, in a grid bound to the
' module-level dtSubstituteAssignment table through dvSubstituteAssignment. The first constructor
' builds that shared table and dtWorkDay once per run and binds the grid columns. Load then clears
' leftover rows, fills the combo lists and shows the substitute's name, SSN display and address,
' which also loads _CurrEmp. The user picks a week start, which is snapped to its Monday, and
' searches with Find or Enter; frmMain fills the shared table and booSearchPerformed is set. Add
' and Save act only after that, and Save checks every row with content, caches resolved teachers
' in dtCallsMade and hands the week to frmMain in two calls.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Logging
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Referencing
Imports TELTANORSystem.TELTANORNetBase.SaveCustomSettings

Partial Public Class frmSTT010
    Inherits VirtualMaintForm

    Private Const CMD As String = "11"
    ''' <summary>
    ''' Stored in the P column to mean no periods. It equals the Value of the blank first entry in
    ''' dtPeriod, and Save treats a P cell holding it as empty.
    ''' </summary>
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"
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
    ''' ReadOnly fixes only the reference. ClearPresets changes the state of the object it points
    ''' to, which comes from STTPresets.DefaultSTTPresets.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX

    ''' <summary>
    ''' Payroll cycle codes as keys and their descriptions as values, kept in key order by the
    ''' default string comparer. GetPayrollCycleCode and GetPayrollCycleDesc read it in both
    ''' directions.
    ''' </summary>
    Private _slPayrollCycle As New SortedList(Of String, String)

    Private _dtAbs As DataTable
    ''' <summary>
    ''' The employee passed to the first constructor. SubstituteToControls reads its ExtRef, SSN,
    ''' gender, type and DI0SSNKey.
    ''' </summary>
    Private CurrentEmployee As Employee.EMP_DATA
    ''' <summary>
    ''' Loaded in SubstituteToControls by key from CurrentEmployee, and only when a substitute was
    ''' passed in. The search, the Save checks and the save calls all read District and SSN from
    ''' here.
    ''' </summary>
    Private _CurrEmp As Employee
    ''' <summary>
    ''' Per-form lists for the Day and P combo columns and the teacher cache. LoadHardCodedDropdowns
    ''' adds their columns, and adding a column name a table already has throws, so that routine can
    ''' run only once per form instance.
    ''' </summary>
    Private dtDay As DataTable = New DataTable("dtDay")
    Private dtPeriod As DataTable = New DataTable("dtPeriod")
    ''' <summary>
    ''' Teacher cache keyed by the text typed or chosen in TeacherName (Value), holding the SSN and
    ''' display Name it resolved to. Save skips the lookup for keys already present and passes the
    ''' whole table to SaveAssignmentDataSecond.
    ''' </summary>
    Private dtCallsMade As DataTable = New DataTable("dtCallsMade")

    ''' <summary>
    ''' SubstituteToControls reads the first character of this mask during Load. A caller that
    ''' passes a substitute must therefore set it to a non-empty string before the form loads.
    ''' </summary>
    Friend Property EMPMASK() As String
        Get
            Return _EMPMASK
        End Get
        Set(ByVal value As String)
            _EMPMASK = value
        End Set
    End Property
    Dim _EMPMASK As String

    Private _sub As D_SUBSTITUTE
    ''' <summary>
    ''' Set by either search path and never cleared in this form. Add Row and Save do nothing until
    ''' it is True.
    ''' </summary>
    Private booSearchPerformed As Boolean

    Friend ReadOnly Property CurrPresets() As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get
    End Property

#Region " Constructors "


    ''' <summary>
    ''' Builds the shared tables on first use, binds the grid to the shared view, then runs the
    ''' common startup steps. Columns are added only while booSubstituteAssignmentDTBuilt is False,
    ''' because adding a column name a DataTable already has throws. Every later instance reuses the
    ''' same module tables with their columns in place.
    ''' </summary>
    Public Sub New(ByVal callingObject As Object, ByVal referenceNode As LinkNode, ByVal maintReq As MaintRequest, ByVal [option] As ReportTitleOption, ByVal dtData As DataTable, ByVal dsub As D_SUBSTITUTE, ByVal emp As Employee.EMP_DATA)

        MyBase.New(callingObject, referenceNode, maintReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CurrentEmployee = emp
        _sub = dsub
        _repOption = [option]
        _dtAbs = dtData
        If booSubstituteAssignmentDTBuilt = False Then
            With modGlobal.dtSubstituteAssignment
                .Columns.Add("DateCol", Type.GetType("System.DateTime"))
                .Columns.Add("Sch", Type.GetType("System.String"))
                .Columns.Add("TeacherName", Type.GetType("System.String"))
                .Columns.Add("SubjGrd", Type.GetType("System.String"))
                .Columns.Add("Pseudo", Type.GetType("System.String"))
                .Columns.Add("TY", Type.GetType("System.String"))
                .Columns.Add("Day", Type.GetType("System.String"))
                .Columns.Add("P", Type.GetType("System.String"))
                .Columns.Add("Rate", Type.GetType("System.Double"))
                .Columns.Add("Seq", Type.GetType("System.String"))
            End With
            booSubstituteAssignmentDTBuilt = True

            ' dtWorkDay is keyed by WeekDay, so Save can Find a date's row and CellValidating can
            ' test Contains on a date.
            With modGlobal.dtWorkDay
                .Columns.Add("WeekDay", Type.GetType("System.DateTime"))
                .Columns.Add("WorkDay", Type.GetType("System.Boolean"))
            End With
            Dim PrimaryKeyColumns(1) As DataColumn
            PrimaryKeyColumns(0) = modGlobal.dtWorkDay.Columns("WeekDay")
            modGlobal.dtWorkDay.PrimaryKey = PrimaryKeyColumns
        End If

        ' With column generation off, only the designer columns appear. Each one is tied through
        ' DataPropertyName to the table column of the same name.
        qgrdWeek.AutoGenerateColumns = False
        qgrdWeek.DataSource = modGlobal.dvSubstituteAssignment
        DateCol.DataPropertyName = "DateCol"
        Sch.DataPropertyName = "Sch"
        TeacherName.DataPropertyName = "TeacherName"
        SubjGrd.DataPropertyName = "SubjGrd"
        Pseudo.DataPropertyName = "Pseudo"
        TY.DataPropertyName = "TY"
        Day.DataPropertyName = "Day"
        P.DataPropertyName = "P"
        Rate.DataPropertyName = "Rate"
        Seq.DataPropertyName = "Seq"

        PeformStartupChores()

    End Sub

    ''' <summary>
    ''' Takes no substitute or employee and does no table building or grid binding. It stores the
    ''' report option and runs the same startup steps as the first constructor.
    ''' </summary>
    Public Sub New(ByVal callingObject As Object, ByVal maintReq As MaintRequest,
                   ByVal parms As frmSTT010.STTRequestParms, ByVal [option] As ReportTitleOption)
        MyBase.New(callingObject, maintReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _repOption = [option]

        PeformStartupChores()
    End Sub

#End Region

#Region "Grid Functions"


    ''' <summary>
    ''' Sets editing and layout options on a grid, and rebuilds its columns from its source when it
    ''' already has columns. The CType requires DataSource to be a DataTable. The source is detached
    ''' while columns are added and rebound afterwards. DateTime columns become nullable calendar
    ''' columns that show an empty cell for null, and String and Double columns become text box
    ''' columns. The column at each data column's ordinal then gets that name as DataPropertyName
    ''' and header.
    ''' </summary>
    Private Sub setGridFormat(ByRef dGrid As TELTANORGridNET)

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
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim dt As DataTable

            If .Columns.Count <> 0 Then
                dt = CType(dGrid.DataSource, DataTable)
                dGrid.DataSource = Nothing

                For Each tableRow As DataColumn In dt.Columns
                    Dim iOrdinal As Integer = tableRow.Ordinal
                    If tableRow.DataType Is Type.GetType("System.DateTime") Then
                        Dim clndrcol As New TELTANORNullableCalendarColumn()
                        clndrcol.DefaultCellStyle.NullValue = ""
                        clndrcol.Name = tableRow.ColumnName
                        dGrid.Columns.Add(clndrcol)
                    End If
                    If tableRow.DataType Is Type.GetType("System.String") Or tableRow.DataType Is Type.GetType("System.Double") Then
                        Dim TextBoxColumn As New DataGridViewTextBoxColumn()
                        TextBoxColumn.Name = tableRow.ColumnName
                        dGrid.Columns.Add(TextBoxColumn)
                    End If
                    dGrid.Columns(tableRow.Ordinal).DataPropertyName = tableRow.ColumnName
                    dGrid.Columns(tableRow.Ordinal).HeaderText = tableRow.ColumnName
                Next

                dGrid.DataSource = dt
            End If

        End With

    End Sub
#End Region

    Private Sub ShowControls(ByVal [option] As frmSTT010.ReportTitleOption)

    End Sub

    ''' <summary>
    ''' DisplayStatus writes through SSManager, so the status strip manager is created before the
    ''' dates are cleared and the presets loaded.
    ''' </summary>
    Private Sub PeformStartupChores()
        Call SetupToolbarAndMenus()

        _SSManager = New TELTANORStatusStripManager(Me)
        Call ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.DropdownHasBorder)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.Standard, DATA_FORM_MODE.MODIFY_ONLY)

        Call ClearDatesOnForm(Me)
        Call PopulateWarrantTypes()
        Call LoadPresets()

    End Sub

#Region "Presets"

    Private Sub LoadPresets()

        Dim presets As STTPresets.STT1XXPresets = Me.CurrPresets

        If presets.RetainPresets Then

        End If

        If isZeroDate(presets.OADate) Then

        End If

    End Sub

    Private Sub SavePresets()

        Dim presets As STTPresets.STT1XXPresets = Me.CurrPresets

    End Sub

    Private Sub ClearPresets()

        ' Acts on the preset object returned by CurrPresets, the same one LoadPresets reads.
        Call Me.CurrPresets.ClearPreset()

    End Sub

#End Region

    Private Sub PopulateWarrantTypes()

    End Sub

    ''' <summary>
    ''' The menu items reuse the icons of their matching toolbar buttons. Shortcut keys appear here
    ''' only in tooltip text.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        'Set icons on toolstrip buttons
        tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsbSaveReportPreset.ToolTipText = "Save [F9]"
        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbAdd.ToolTipText = "Add Row [Ctrl + F5]"
        tsbAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap()
        tsbDelete.ToolTipText = "Delete Row [Ctrl + F6]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap()
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        'Set icons on menu items
        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

        tsbFindData.Image = TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap()
        tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap()

    End Sub

#Region " VirtualForm Overrides "

#Region " VirtualMaintForm specific Overrides "

    Public Overrides Sub ClearForm()


    End Sub

    ''' <summary>
    ''' Both overloads just close the form, which raises FormClosing and so saves presets and window
    ''' settings.
    ''' </summary>
    Public Overrides Sub CloseForm()

        Me.Close()

    End Sub

    Public Overrides Sub CloseForm(ByVal callingObject As Object)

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
    ''' All status text goes through the status strip manager created in PeformStartupChores. The
    ''' key press handler passes Nothing here to clear the message.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)

        SSManager.setStatusMessage(msg)

    End Sub

    Public Overrides Sub GetData()

    End Sub

    ''' <summary>
    ''' Ignores parms and delegates to the parameterless overload; SaveData and ValidateData follow
    ''' the same pattern below.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor() As System.Drawing.Color
        Get

        End Get
        Set(ByVal value As System.Drawing.Color)
            'DO NOT USE ME
        End Set
    End Property

    ''' <summary>
    ''' The result is IsOK from CurrReportRequestResponse, whose text is shown on the status line
    ''' first.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean

        Select Case _repOption
        End Select

        DisplayStatus(Me.CurrReportRequestResponse.ToString())

        Return CurrReportRequestResponse.IsOK
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    Public Overrides Function ValidateData() As Boolean
        GetData()

        Select Case _repOption
        End Select

        Return False
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

#Region " Report Launcher "

    ''' <summary>
    ''' A fixed-layout request record. ToString writes the fields in a set order and ends with the
    ''' Rfu padding, and SIZE is used only as the builder's starting capacity. String fields keep
    ''' their initial values, mostly spaces or N, until they are set.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms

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
        Public Shared ReadOnly SIZE As Integer = 4000
        ''' <summary>
        ''' Space-filled tail that ToString appends after every other field.
        ''' </summary>
        Private _rfu As String = Space(3876)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Sets only Dist, FY and Date; every other field keeps its initial value.
        ''' </summary>
        Public Sub New(ByVal district As String,
                       ByVal fiscalYear As String,
                       ByVal osDate As Date,
                       ByVal warrantType As String,
                       Optional ByVal siteNo As String = "0000")
            Me.Dist = district
            FY = fiscalYear
            [Date] = osDate
        End Sub

        ''' <summary>
        ''' Shadows hides Object.ToString rather than overriding it. This layout therefore comes
        ''' back only through a STTRequestParms or IReportRequestParms reference; a call through an
        ''' Object reference gets the base result. The order is district at width 3, full year,
        ''' SiteNumber, StreamFile at width 30, district at width 2, FY, option number, title at
        ''' width 50, then Rfu. SiteNumber, FY and the option number are appended unchanged, so
        ''' their widths come from the values themselves.
        ''' </summary>
        Public Shadows Function ToString() As String Implements IReportRequestParms.ToString

            Dim builder As New Text.StringBuilder(STTRequestParms.SIZE)

            builder.Append(CoreRoutines.GetFixedLengthString(Me.Dist,
                                     3, "0"c, False))
            builder.Append(getFullYear(Me.FY))
            builder.Append(SiteNumber)
            builder.Append(CoreRoutines.GetFixedLengthString(Me.StreamFile,
                                     30, " "c, True))
            builder.Append(CoreRoutines.GetFixedLengthString(Me.Dist,
                                     2, "0"c, False))
            builder.Append(Me.FY)
            ' CInt of the enum gives its numeric value, so SUB_TEACH_ASSN_UPDATE is written as 10.
            builder.Append(CInt(ReportOption))
            builder.Append(CoreRoutines.GetFixedLengthString(GetReportTitle(CInt(ReportOption)),
                                                             50, " "c, True))
            Select Case Me.ReportOption
            End Select

            builder.Append(_rfu)
            Return builder.ToString()
        End Function

        Public Property SsnMask As String
            Get
                Return _ssnMask
            End Get
            Set(value As String)
                _ssnMask = value
            End Set
        End Property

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
            Set(value As String)
                _MonthYear = value
            End Set
        End Property

        Public Property YTD() As String
            Get
                Return _YTD
            End Get
            Set(value As String)
                _YTD = value
            End Set
        End Property

        Public Property PayrollCycleCode() As String
            Get
                Return _PayrollCycleCode
            End Get
            Set(value As String)
                _PayrollCycleCode = value
            End Set
        End Property

        Public Property SummaryFlag() As String
            Get
                Return _SummaryFlag
            End Get
            Set(value As String)
                _SummaryFlag = value
            End Set
        End Property

        Public Property AddFiscalYear() As String
            Get
                Return _AddFiscalYear
            End Get
            Set(value As String)
                _AddFiscalYear = value
            End Set
        End Property

        Public Property SSN() As String
            Get
                Return _SSN
            End Get
            Set(value As String)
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

    ''' <summary>
    ''' Orders codes by the number in their first two characters, then by the third character using
    ''' Visual Basic string comparison. For example, 24A sorts after 23Z because 24 &gt; 23, and 24A
    ''' sorts before 24B. A null, a string shorter than three characters or a non-numeric year
    ''' throws inside the Try, and the pair then compares as equal.
    ''' </summary>
    Private Class PayrollCycleComparer
        Implements IComparer(Of String)

        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            Try
                Dim xyr As Integer = CInt(x.Substring(0, 2))
                Dim yyr As Integer = CInt(y.Substring(0, 2))
                Dim xdate As String = x.Substring(2, 1)
                Dim ydate As String = y.Substring(2, 1)

                If xyr > yyr Then
                    Return 1
                ElseIf xyr < yyr Then
                    Return -1
                Else
                    If xyr = yyr Then
                        If xdate > ydate Then
                            Return 1
                        ElseIf xdate < ydate Then
                            Return -1
                        End If
                    End If
                End If
            Catch
                Return 0
            End Try
            Return 0
        End Function
    End Class

    Public Enum ReportTitleOption
        SUB_TEACH_ASSN_UPDATE = 10

    End Enum

    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    ''' <summary>
    ''' The private setters on this and the following properties let only this form change the
    ''' values; other code can only read them.
    ''' </summary>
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

    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return _SSManager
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


#End Region


    ''' <summary>
    ''' Adds a blank row only after a search, so new rows belong to the loaded week. Day gets four
    ''' spaces and P gets OPT, the Value members of the blank entries in dtDay and dtPeriod, so both
    ''' combo cells show empty. DateCol and Rate stay null.
    ''' </summary>
    Private Sub tsbAdd_Click(sender As Object, e As EventArgs) Handles tsmAdd.Click, tsbAdd.Click
        'check to see if a search was done
        If booSearchPerformed = True Then
            'Add a row to the grid
            Dim NewDR As DataRow = modGlobal.dtSubstituteAssignment.NewRow
            NewDR("Sch") = ""
            NewDR("TeacherName") = ""
            NewDR("SubjGrd") = ""
            NewDR("Pseudo") = ""
            NewDR("TY") = ""
            NewDR("Day") = "    "
            NewDR("P") = OPT
            NewDR("Seq") = ""
            dtSubstituteAssignment.Rows.Add(NewDR)
            ' AcceptChanges leaves the new row in the Unchanged state rather than Added.
            dtSubstituteAssignment.AcceptChanges()
            'refresh the dataview
            qgrdWeek.DataSource = modGlobal.dvSubstituteAssignment
        End If
    End Sub

    Private Sub tsbSaveReportPreset_Click(sender As Object, e As EventArgs) Handles tsbSaveReportPreset.Click, tsmSaveReportPreset.Click

        ' Cleared first, so Save and Close only closes when this run reaches a successful save.
        _saveCompleted = False
        If booSearchPerformed = True Then

            'Validate Form - They pressed save so if they really wanted that row added, they can add it
            If Not ValidateChildren() Then Exit Sub
            ' Counts rows per DayOfWeek value, 0 for Sunday through 6 for Saturday.
            Dim intWeekDayCount(7) As Integer
            Dim dr As DataRow
            'declare the dataextractor class to use the validate methods
            Dim extractor As New DataExtractor
            For i = 0 To 7
                intWeekDayCount(i) = 0
            Next

            ' A row counts as entered when any text cell is non-blank or P differs from OPT; fully
            ' blank rows are skipped. Checks run in order, and the first failure shows a message,
            ' moves the current cell to the offending column and stops the save, so later rows are
            ' not checked.
            For counter = 0 To qgrdWeek.RowCount - 1
                'check for some sort of entry on the row.  Then check the entries
                If (Not qgrdWeek("Sch", counter) Is Nothing AndAlso Trim(qgrdWeek("Sch", counter).Value.ToString) <> "") OrElse _
                    (Not qgrdWeek("TeacherName", counter) Is Nothing AndAlso Trim(qgrdWeek("TeacherName", counter).Value.ToString) <> "") OrElse _
                    (Not qgrdWeek("SubjGrd", counter) Is Nothing AndAlso Trim(qgrdWeek("SubjGrd", counter).Value.ToString) <> "") OrElse _
                    (Not qgrdWeek("Pseudo", counter) Is Nothing AndAlso Trim(qgrdWeek("Pseudo", counter).Value.ToString) <> "") OrElse _
                    (Not qgrdWeek("TY", counter) Is Nothing AndAlso Trim(qgrdWeek("TY", counter).Value.ToString) <> "") OrElse _
                    (Not qgrdWeek("Day", counter) Is Nothing AndAlso Trim(qgrdWeek("Day", counter).Value.ToString) <> "") OrElse _
                        (Not qgrdWeek("P", counter) Is Nothing AndAlso Trim(qgrdWeek("P", counter).Value.ToString) <> OPT) OrElse _
                    (Not qgrdWeek("Rate", counter) Is Nothing AndAlso Trim(qgrdWeek("Rate", counter).Value.ToString) <> "") Then

                    ' A row with content must carry a date, and isZeroDate also rejects the zero
                    ' date a calendar cell may hold.
                    If qgrdWeek("DateCol", counter) Is Nothing OrElse modGlobal.isZeroDate(qgrdWeek("DateCol", counter).Value.ToString) Then
                        DisplayStatus("Date is required.")
                        qgrdWeek.CurrentCell = qgrdWeek("DateCol", counter)
                        Exit Sub
                    Else
                        ' The upper bound is the Friday after the Monday computed from the week-start date by
                        ' AddDays(-(DayOfWeek - 1)), so a Wednesday start (DayOfWeek 3) gives
                        ' AddDays(-2 + 4). Only dates from the start through that bound are looked up
                        ' in dtWorkDay. Any other date skips the workday check and goes straight
                        ' to the per-day count.
                        If CDate(qgrdWeek("DateCol", counter).Value.ToString) < qdtpWeekStart.DateOnScreen _
                                Or CDate(qgrdWeek("DateCol", counter).Value.ToString) > qdtpWeekStart.DateOnScreen.AddDays(((qdtpWeekStart.DateOnScreen.DayOfWeek - 1) * -1) + 4) Then
                        Else
                            dr = modGlobal.dtWorkDay.Rows.Find(CDate(qgrdWeek("DateCol", counter).Value.ToString))
                            If CBool(dr("WorkDay").ToString) = False Then
                                DisplayStatus("This is not a workday.")
                                qgrdWeek.CurrentCell = qgrdWeek("DateCol", counter)
                                Exit Sub
                            End If
                        End If
                        ' Counted for any date, inside the week window or not. The ninth row on
                        ' the same weekday fails, so each weekday takes at most 8 rows.
                        intWeekDayCount(CInt(CDate(qgrdWeek("DateCol", counter).Value.ToString).DayOfWeek)) += 1
                        If intWeekDayCount(CInt(CDate(qgrdWeek("DateCol", counter).Value.ToString).DayOfWeek)) > 8 Then
                            DisplayStatus("Only 8 entries per day are allowed.")
                            qgrdWeek.CurrentCell = qgrdWeek("DateCol", counter)
                            Exit Sub
                        End If
                    End If

                    If qgrdWeek("Sch", counter) Is Nothing OrElse Trim(qgrdWeek("Sch", counter).Value.ToString) = "" Then
                        DisplayStatus("Sch is required.")
                        qgrdWeek.CurrentCell = qgrdWeek("Sch", counter)
                        Exit Sub
                    End If

                    If qgrdWeek("TeacherName", counter) Is Nothing OrElse Trim(qgrdWeek("TeacherName", counter).Value.ToString) = "" Then
                        DisplayStatus("Teacher Name is required.")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(3, counter)
                        Exit Sub
                    End If

                    ' Each distinct teacher text is resolved once. Numeric text is checked as a
                    ' substitute ID for the employee's district and the user year. Any other text
                    ' except VACANCY, in any letter case, is looked up by name. Every success is
                    ' cached in dtCallsMade, and VACANCY passes without a cache entry.
                    If Not dtCallsMade.Rows.Contains(Trim(qgrdWeek("TeacherName", counter).Value.ToString)) Then
                        If IsNumeric(Trim(qgrdWeek("TeacherName", counter).Value.ToString)) Then
                            If Not (extractor.ValidateSubID(_CurrEmp.District, Trim(qgrdWeek("TeacherName", counter).Value.ToString), TELTANORClass.UserYear)) Then
                                DisplayStatus(extractor.Message)
                                qgrdWeek.CurrentCell = qgrdWeek.Item(3, counter)
                                Exit Sub
                            Else
                                Dim newrow As DataRow = dtCallsMade.NewRow
                                newrow.Item("Value") = Trim(qgrdWeek("TeacherName", counter).Value.ToString)
                                newrow.Item("SSN") = extractor.Perpay_record.Ssn
                                ' MidInit is padded to one character before its first character is
                                ' taken, so an empty initial gives a space. Last name A, first
                                ' name B and no initial give A, B followed by two spaces.
                                newrow.Item("Name") = Trim(extractor.Perpay_record.LastName) & ", " & Trim(extractor.Perpay_record.FirstName) & " " & extractor.Perpay_record.MidInit.PadRight(1, " "c).Substring(0, 1)
                                dtCallsMade.Rows.Add(newrow)
                            End If
                        Else
                            If Trim(qgrdWeek("TeacherName", counter).Value.ToString).ToUpper <> "VACANCY" Then
                                frmMain.GetAssignmentDataName(Trim(qgrdWeek("TeacherName", counter).Value.ToString))
                                Dim currSubData As TELTANORSystem.Databases.PERPAY.STT_D_ASSIGNMENT = frmMain.reademployeebyname

                                ' A null StasTeacherName on the returned record marks a failed
                                ' name lookup.
                                If frmMain.reademployeebyname.StasTeacherName Is Nothing Then
                                    'Record was not found.
                                    DisplayStatus("The entered teacher was not found.")
                                    qgrdWeek.CurrentCell = qgrdWeek.Item(3, counter)
                                    Exit Sub
                                End If
                                Dim newrow As DataRow = dtCallsMade.NewRow
                                newrow.Item("Value") = Trim(qgrdWeek("TeacherName", counter).Value.ToString)
                                newrow.Item("SSN") = currSubData.StasSubSsn
                                newrow.Item("Name") = currSubData.StasTeacherName
                                dtCallsMade.Rows.Add(newrow)
                            End If
                        End If

                    End If

                    If qgrdWeek("Pseudo", counter) Is Nothing OrElse Trim(qgrdWeek("Pseudo", counter).Value.ToString) = "" Then
                        DisplayStatus("Pseudo is required.")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(5, counter)
                        Exit Sub
                    End If

                    If qgrdWeek("TY", counter) Is Nothing OrElse Trim(qgrdWeek("TY", counter).Value.ToString) = "" Then
                        DisplayStatus("TY is required.")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(6, counter)
                        Exit Sub
                    End If

                    ' Day and periods are exclusive: a Day other than blank or 0000 together with
                    ' a P other than OPT is refused.
                    If Not qgrdWeek("Day", counter) Is Nothing AndAlso Trim(qgrdWeek("Day", counter).Value.ToString) <> "" _
                        AndAlso Trim(qgrdWeek("Day", counter).Value.ToString) <> "0000" _
                        AndAlso Not qgrdWeek("P", counter) Is Nothing AndAlso Trim(qgrdWeek("P", counter).Value.ToString) <> OPT Then
                        DisplayStatus("Day and Periods may not both be entered.")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(7, counter)
                        Exit Sub
                    End If

                    ' A row with a blank Day must have a period count other than OPT.
                    If qgrdWeek("Day", counter) Is Nothing OrElse Trim(qgrdWeek("Day", counter).Value.ToString) = "" Then
                        'if a day was not entered
                        If qgrdWeek("P", counter) Is Nothing OrElse Trim(qgrdWeek("P", counter).Value.ToString) = OPT Then
                            DisplayStatus("Either Day or Number of Periods must be entered.")
                            qgrdWeek.CurrentCell = qgrdWeek.Item(7, counter)
                            Exit Sub
                        End If
                    End If

                    Dim sortkey As String = "Value= " & qgrdWeek("Sch", counter).Value.ToString
                    ' Finds the school row by its key in dtSchool. Its Type then decides whether
                    ' Day or P is required, and types O and blank are refused.
                    dr = dtSchool.Rows.Find(qgrdWeek("Sch", counter).Value.ToString)

                    If Not qgrdWeek("Sch", counter) Is Nothing AndAlso Trim(qgrdWeek("Sch", counter).Value.ToString) <> "" Then
                        ' E schools need a Day; the next check requires periods for M and H
                        ' schools.
                        If dr("Type").ToString = "E" Then
                            If qgrdWeek("Day", counter) Is Nothing OrElse Trim(qgrdWeek("Day", counter).Value.ToString) = "" Then
                                DisplayStatus("Day is required for elementary schools.")
                                qgrdWeek.CurrentCell = qgrdWeek.Item(7, counter)
                                Exit Sub
                            End If
                        End If
                    End If

                    If Not qgrdWeek("Sch", counter) Is Nothing AndAlso Trim(qgrdWeek("Sch", counter).Value.ToString) <> "" Then
                        If dr("Type").ToString = "M" OrElse dr("Type").ToString = "H" Then
                            If qgrdWeek("P", counter) Is Nothing OrElse Trim(qgrdWeek("P", counter).Value.ToString) = OPT Then
                                DisplayStatus("Periods are required for middle and high schools.")
                                qgrdWeek.CurrentCell = qgrdWeek.Item(8, counter)
                                Exit Sub
                            End If
                        End If
                    End If

                    If dr("Type").ToString = "O" OrElse dr("Type").ToString = " " Then
                        DisplayStatus("School Code cannot be type 'O' (optional) or blank")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(1, counter)
                        Exit Sub
                    End If

                    ' Sch values starting with any of these three prefixes are refused, and the
                    ' message names the codes to use instead.
                    If (Mid(qgrdWeek("Sch", counter).Value.ToString, 1, 4) = "0610") OrElse (Mid(qgrdWeek("Sch", counter).Value.ToString, 1, 4) = "0010") OrElse (Mid(qgrdWeek("Sch", counter).Value.ToString, 1, 4) = "0650") Then
                        DisplayStatus("Enter School Code of 0011 (E), 0012 (M) or 0013 (H)")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(1, counter)
                        Exit Sub

                    End If

                    ' An empty Rate is filled from the first dtAbsenceType row whose STTCode
                    ' equals the TY value, written into the grid column at position 9.
                    If qgrdWeek("Rate", counter) Is Nothing OrElse Trim(qgrdWeek("Rate", counter).Value.ToString) = "" Then
                        sortkey = "STTCode = '" & qgrdWeek("TY", counter).Value.ToString & "'"
                        Dim dr2() As DataRow = dtAbsenceType.Select(sortkey)
                        qgrdWeek.SetCellValue(9, counter, dr2(0).Item("Rate").ToString)
                    End If

                    ' Pseudo is checked last, after Rate may have been filled.
                    If Not frmMain.ValidatePseudoCode(_CurrEmp.District, qgrdWeek("Pseudo", counter).Value.ToString) Then
                        DisplayStatus("Invalid Pseudo value.")
                        qgrdWeek.CurrentCell = qgrdWeek.Item(5, counter)
                        Exit Sub
                    End If

                End If
            Next

            'Save the data
            Me.Enabled = False
            'Create the SA_DISTR record (First) and then the Assignment records (Second)
            frmMain.SaveAssignmentDataFirst(_CurrEmp.District, _CurrEmp.SSN, qdtpWeekStart.DateOnScreen)
            ' Only the second call's result decides the status message and _saveCompleted. The
            ' form stays disabled while both calls run.
            If frmMain.SaveAssignmentDataSecond(_CurrEmp.District, _CurrEmp.SSN, qdtpWeekStart.DateOnScreen, dtCallsMade) Then
                DisplayStatus("Update complete.")
                _saveCompleted = True
            Else
                DisplayStatus("Update failed.")
            End If
            Me.Enabled = True

        End If

    End Sub


    ''' <summary>
    ''' Set by the Save handler and read by Save and Close right after it calls that handler.
    ''' </summary>
    Private _saveCompleted As Boolean

    ''' <summary>
    ''' Save and Close: saves as Save does and closes the form once the week was saved.
    ''' </summary>
    Private Sub tsbSaveClose_Click(sender As Object, e As EventArgs) Handles tsbSaveClose.Click, tsmSaveClose.Click
        tsbSaveReportPreset_Click(sender, e)
        If _saveCompleted Then CloseForm(Me)
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name through substring tests in order, so the first match
    ''' wins. Names containing Delete remove every selected grid row, names containing Print print
    ''' the form, and names containing Close close it. Further branches handle names containing
    ''' Status, JobScript, Retain, ClearOnExit, RetrieveReportPreset, Undo or Reset.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As EventArgs) Handles tsmClose.Click, tsmPrintScreen.Click, tsbPrintScreen.Click, tsbDelete.Click, tsmDelete.Click
        If sender Is Nothing Then Exit Sub

        Dim msi As ToolStripItem = TryCast(sender, ToolStripItem)
        If msi IsNot Nothing Then
            Dim itemName As String = msi.Name

            If itemName.Contains("Delete") Then
                If qgrdWeek.SelectedRows IsNot Nothing AndAlso qgrdWeek.SelectedRows.Count > 0 Then
                    ' Removing a bound grid row deletes the underlying row through the binding to
                    ' the shared view.
                    For Each dg As DataGridViewRow In qgrdWeek.SelectedRows
                        qgrdWeek.Rows.Remove(dg)
                    Next

                End If
            Else
                If itemName.Contains("Status") Then
                    TELTANORGlobal.ShowStatus("Client server activity")
                    Exit Sub
                End If

                If itemName.Contains("JobScript") Then
                    If Me.CurrReportRequestResponse IsNot Nothing Then
                        frmJobScriptViewer.DisplayJobScript(Me,
                                  Me.CurrReportRequestResponse.JobNumber,
                                  Me.CurrReportRequestResponse.JobScriptInfo)
                    Else
                        MsgBox("No jobs available to be evaluated",
                               MsgBoxStyle.Exclamation, "No job")
                    End If
                    Exit Sub
                End If

                If itemName.Contains("Retain") OrElse
                    itemName.Contains("ClearOnExit") Then
                    Exit Sub
                End If

                If itemName.Contains("RetrieveReportPreset") Then
                    Call LoadPresets()
                    Exit Sub
                End If

                If itemName.Contains("Print") Then
                    Call TELTANORFormPrinter.PrintForm(Me, True, True)
                    Exit Sub
                End If

                If itemName.Contains("Undo") Then
                    Call ClearForm()
                    Exit Sub
                End If

                If itemName.Contains("Reset") Then
                    Call ClearForm()
                    Exit Sub
                End If

                If itemName.Contains("Close") Then
                    Call CloseForm(Me)
                    Exit Sub
                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors a toolbar button's Enabled state onto the menu item named tsm plus the button name
    ''' after its three-character prefix, so tsbPrintScreen drives tsmPrintScreen. Each top-level
    ''' menu's drop-down is searched. A top item that is not a ToolStripMenuItem throws on the cast
    ''' and is skipped.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles tsbPrintScreen.EnabledChanged, tsbSaveReportPreset.EnabledChanged
        If sender Is Nothing Then Exit Sub

        Dim msi As ToolStripButton = DirectCast(sender, ToolStripButton)
        Dim item As String = "tsm" & msi.Name.Substring(3)
        Dim tsmi As ToolStripMenuItem = Nothing

        For i = 0 To MenuStrip1.Items.Count - 1
            Try
                tsmi = DirectCast(
                    (DirectCast(
                        MenuStrip1.Items(i),
                     ToolStripMenuItem)
                 ).DropDownItems(item),
                 ToolStripMenuItem)
            Catch ex As Exception
                'Me item probably doesn't exist
                Continue For
            End Try
            If tsmi IsNot Nothing Then tsmi.Enabled = msi.Enabled
        Next
    End Sub


    ''' <summary>
    ''' Gives the tool strip focus as soon as the pointer enters it; any error from Focus is
    ''' ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception
            'Ignore any error
        End Try
    End Sub

    ''' <summary>
    ''' Presets are saved only when RetainPresets is on; window and grid layout are saved on every
    ''' close.
    ''' </summary>
    Private Sub frmSTT012_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Save data first
        If CurrPresets.RetainPresets Then Call SavePresets()
        Call SaveSettings()
    End Sub

    ''' <summary>
    ''' 927 by 691 is passed as the default size under the frmSTT010 key. The GridWeek key matches
    ''' the one in SaveSettings, so the grid layout saved on close is restored here.
    ''' </summary>
    Private Sub LoadFormDimensions()

        LoadFormSettings(Me, "frmSTT010", 927, 691)
        LoadGridSettings(qgrdWeek, True, False, False, "GridWeek")
        Call CoreRoutines.ValidateFormSizing(Me, 635, 369, 0, 0, -1, -1, -1, -1)

    End Sub

    Private Sub SaveSettings()
        ' Skipped while minimized, so the minimized window's state and bounds are not stored as
        ' the layout.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        Call SaveFormSettings(Me, "frmSTT010")
        Call SaveGridSettings(qgrdWeek, True, False, False, "GridWeek")
    End Sub

    Private Sub frmSTT012_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Any key press reaching this handler clears the status message; errors are ignored.
            Call DisplayStatus(Nothing)
        Catch ex As Exception
            'ignore
        End Try

    End Sub

    ''' <summary>
    ''' Order matters here. Leftover rows in the shared table from an earlier form are cleared, and
    ''' absence types are loaded before LoadHardCodedDropdowns copies them. SubstituteToControls
    ''' then loads _CurrEmp before any search can use it. The week start is cleared and focused so
    ''' the user begins by picking a week.
    ''' </summary>
    Private Sub frmSTT012_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            modGlobal.dtSubstituteAssignment.Rows.Clear()
            dtDay.Rows.Clear()

        Catch
            'Ignore the error
        End Try

        frmMain.GetAbsenceType()

        Call LoadFormDimensions()
        LoadHardCodedDropdowns()

        Call ShowControls(_repOption)
        Call SubstituteToControls(_sub)
        qdtpWeekStart.ClearDate()
        qdtpWeekStart.Focus()

    End Sub

    ''' <summary>
    ''' Builds the combo lists. Day offers blank, 0.5 and 1.0, stored as four spaces, 0005 and 0010.
    ''' P offers blank and 1 to 8, stored as 00 to 08. Sch lists dtSchool directly.
    ''' </summary>
    Private Sub LoadHardCodedDropdowns()

        'Load DropDowns with Hard coded values
        Dim dr As DataRow
        With dtDay
            .Columns.Add("Value")
            .Columns.Add("Desc")
            dr = .NewRow
            dr("Value") = "    "
            dr("Desc") = ""
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "0005"
            dr("Desc") = "0.5"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "0010"
            dr("Desc") = "1.0"
            .Rows.Add(dr)
        End With

        Day.DataSource = dtDay
        Day.DisplayMember = "Desc"
        Day.ValueMember = "Value"

        With dtPeriod
            .Columns.Add("Value")
            .Columns.Add("Desc")
            dr = .NewRow
            dr("Value") = "00"
            dr("Desc") = ""
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "01"
            dr("Desc") = "1"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "02"
            dr("Desc") = "2"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "03"
            dr("Desc") = "3"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "04"
            dr("Desc") = "4"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "05"
            dr("Desc") = "5"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "06"
            dr("Desc") = "6"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "07"
            dr("Desc") = "7"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "08"
            dr("Desc") = "8"
            .Rows.Add(dr)
        End With

        P.DataSource = dtPeriod
        P.DisplayMember = "Desc"
        P.ValueMember = "Value"

        Sch.DataSource = dtSchool
        Sch.DisplayMember = "Desc"
        Sch.ValueMember = "Value"

        ' Works on a copy, so the extra blank STTCode row is not added to the shared dtAbsenceType
        ' that Save searches for rates. Sorting by STTCode places the single-space entry among the
        ' codes in string order.
        Dim dtAbsenceType1 As DataTable
        dtAbsenceType1 = dtAbsenceType.Copy()
        dr = dtAbsenceType1.NewRow
        dr("STTCode") = " "
        dtAbsenceType1.Rows.Add(dr)

        Dim dv = New DataView(dtAbsenceType1)
        dv.Sort = "STTCode"
        dtAbsenceType1 = dv.ToTable

        TY.DataSource = dtAbsenceType1
        TY.DisplayMember = "STTCode"
        TY.ValueMember = "STTCode"

        ' Keyed by Value, so Rows.Contains works in Save, and adding a second row with the same
        ' Value throws.
        Dim PrimaryKeyColumns(1) As DataColumn
        With dtCallsMade
            .Columns.Add("Value")
            .Columns.Add("SSN")
            .Columns.Add("Name")
            PrimaryKeyColumns(0) = .Columns("Value")
            .PrimaryKey = PrimaryKeyColumns
        End With


    End Sub

    ''' <summary>
    ''' Does nothing when dsub is Nothing, which leaves _CurrEmp unset. Names come from the
    ''' substitute record, and gender, type and the SSN source from CurrentEmployee. Address and
    ''' phone come from the Employee record fetched by DI0SSNKey.
    ''' </summary>
    Private Sub SubstituteToControls(dsub As D_SUBSTITUTE)
        If dsub IsNot Nothing Then

            qtxtFirst.Text = dsub.Structure.DSUBT.StsuFirstName
            qtxtLast.Text = dsub.Structure.DSUBT.StsuLastName
            qtxtInit.Text = dsub.Structure.DSUBT.StsuMidInit

            ' The first EMPMASK character decides what the SSN field shows. "L" or "R" show
            ' ExtRef. A digit n puts zeros in place of the SSN's first n digits: a mask
            ' starting with "4" and SSN "123456789" give "0000" & "56789" = "000056789". Any
            ' other character shows a fixed zero pattern.
            Select Case EMPMASK.Substring(0, 1)
                Case "L", "R"
                    qtxtSSN.Text = CurrentEmployee.ExtRef
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Dim iOffset = CInt(EMPMASK.Substring(0, 1))
                    Dim sSSN = CurrentEmployee.SSN
                    Dim formatstring As String = "000000000".Substring(0, iOffset)
                    sSSN = formatstring & sSSN.Substring(iOffset)
                    FormatSSN(formatstring)
                    qtxtSSN.Text = sSSN

                Case Else
                    qtxtSSN.Text = "000-00-0000"

            End Select

            qtxtSex.Text = CurrentEmployee.Gender.ToString
            qtxtStatus.Text = CurrentEmployee.EmpType.ToString
            ' Fetches the full employee record through EntryPoint._MySocketProxy. The District and
            ' SSN used by the search and the save come from this object.
            _CurrEmp = Employee.GetEmployee(EntryPoint._MySocketProxy, CurrentEmployee.DI0SSNKey)

            qtxtAddress.Text = _CurrEmp.MailAddress.ADDRESS.Line1
            qtxtCity.Text = _CurrEmp.MailAddress.ADDRESS.City
            qtxtState.Text = _CurrEmp.MailAddress.ADDRESS.State.ToString
            qtxtZip.Text = _CurrEmp.MailAddress.ADDRESS.ZIP
            mtbPhone.Text = _CurrEmp.HomePhone.Number.ToString

        End If
    End Sub

    ''' <summary>
    ''' Reverse lookup from description to code. IndexOfValue returns the first match in key order,
    ''' so when two codes share a description the lower key wins. For example, with 24A and 24B
    ''' mapped to the same text, 24A is returned. Nothing comes back when the list is empty or the
    ''' text is absent.
    ''' </summary>
    Private Function GetPayrollCycleCode(ByVal sDesc As String) As String
        If _slPayrollCycle.Count = 0 Then
            Return Nothing
        End If

        If _slPayrollCycle.ContainsValue(sDesc) Then
            Return _slPayrollCycle.Keys(_slPayrollCycle.IndexOfValue(sDesc))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the description stored for a code, or Nothing when the list is empty or the code is
    ''' absent.
    ''' </summary>
    Private Function GetPayrollCycleDesc(ByVal sCode As String) As String
        If _slPayrollCycle.Count = 0 Then
            Return Nothing
        End If

        If _slPayrollCycle.ContainsKey(sCode) Then
            Return _slPayrollCycle(sCode)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Clicking any cell in column position 2 opens the employee lookup dialog modally. If the
    ''' lookup leaves an SSN, the row's TeacherName becomes Last, First Middle. The trimmed text is
    ''' cached in dtCallsMade with that SSN, so Save finds it by Contains and skips its own lookup.
    ''' For last name A, first name B and an empty middle name, the cell ends in a space and the
    ''' cache key is A, B.
    ''' </summary>
    Private Sub qgrdWeek_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles qgrdWeek.CellClick
        'look up button
        If e.ColumnIndex = 2 Then
            Dim frmLookup = New frmEmployeeLookup()
            frmLookup.ShowDialog()
            If frmMain.reademployeebylookup.SSN IsNot Nothing Then
                qgrdWeek("TeacherName", qgrdWeek.RowIndex).Value = Trim(frmMain.reademployeebylookup.LName) & ", " & Trim(frmMain.reademployeebylookup.FName) & " " & Trim(frmMain.reademployeebylookup.MName)
                Dim newrow As DataRow = dtCallsMade.NewRow
                newrow.Item("Value") = Trim(qgrdWeek("TeacherName", qgrdWeek.RowIndex).Value.ToString)
                newrow.Item("SSN") = frmMain.reademployeebylookup.SSN
                newrow.Item("Name") = Trim(qgrdWeek("TeacherName", qgrdWeek.RowIndex).Value.ToString)
                Try
                    ' A duplicate key means this name is already cached, so the first entry is
                    ' kept and the error ignored.
                    dtCallsMade.Rows.Add(newrow)
                Catch ex As Exception
                    'trying to add duplicate data
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' A non-zero date typed in the first column must be a key of dtWorkDay; otherwise the edit is
    ''' cancelled and focus stays in the cell. Zero dates pass here and are caught by Save.
    ''' </summary>
    Private Sub qgrdWeek_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles qgrdWeek.CellValidating
        Select Case e.ColumnIndex
            Case 0  'DateCol
                If Not modGlobal.isZeroDate(e.FormattedValue.ToString) Then
                    If Not dtWorkDay.Rows.Contains(e.FormattedValue) Then
                        DisplayStatus("Date must be in the displayed week")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Snaps the picked date to a Monday by subtracting DayOfWeek minus 1 days. Wednesday (3) moves
    ''' back 2 days, and Sunday (0) moves forward 1 day to the next Monday.
    ''' </summary>
    Private Sub qdtpWeekStart_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles qdtpWeekStart.Validating
        'Return to the first date of the week
        'Added for LGH143
        If IsDate(qdtpWeekStart.DateOnScreen) Then
            qdtpWeekStart.Value = qdtpWeekStart.DateOnScreen.AddDays(((qdtpWeekStart.DateOnScreen.DayOfWeek - 1) * -1))
        End If

    End Sub

    Private Sub qgrdWeek_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles qgrdWeek.EditingControlShowing
        Try

            Dim ctrl = e.Control
            ' Only combo box cells get suggest-and-append autocomplete drawn from their own list
            ' items; other editors are left as they are.
            If ctrl.GetType() Is GetType(DataGridViewComboBoxEditingControl) = True Then
                Dim cmb As DataGridViewComboBoxEditingControl = CType(ctrl, DataGridViewComboBoxEditingControl)
                cmb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                cmb.AutoCompleteSource = AutoCompleteSource.ListItems
            End If

        Catch ex As Exception
            'ignore
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when a week start is set. The shared rows are cleared first. frmMain then fills
    ''' them for the employee's district padded with zeros to three characters (7 becomes 007), the
    ''' SSN, the full form of the user year and the week start. The grid is sorted by date, and
    ''' booSearchPerformed is set so Add and Save become active.
    ''' </summary>
    Private Sub tsbFindData_Click(sender As Object, e As EventArgs) Handles tsbFindData.Click, tsmSearch.Click
        'Get Week starting date
        If Not modGlobal.isZeroDate(qdtpWeekStart.DateOnScreen) Then
            Me.Enabled = False
            modGlobal.dtSubstituteAssignment.Rows.Clear()

            frmMain.GetAssignmentData((_CurrEmp.District).PadLeft(3, "0"c), _CurrEmp.SSN, modGlobal.getFullYear(TELTANORClass.UserYear), qdtpWeekStart.DateOnScreen)

            'Sort the datagridview
            qgrdWeek.Sort(DateCol, System.ComponentModel.ListSortDirection.Ascending)

            booSearchPerformed = True
            Me.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Once a date is set, Enter in the week start picker runs the same GetAssignmentData call,
    ''' date sort and flag as the Find button. Any other key, or a zero date, does nothing. The
    ''' cursor is reset to the default afterwards.
    ''' </summary>
    Private Sub qdtpWeekStart_KeyDown(sender As Object, e As KeyEventArgs) Handles qdtpWeekStart.KeyDown
        If modGlobal.isZeroDate(qdtpWeekStart.DateOnScreen) Or Not e.KeyCode = Keys.Enter Then Exit Sub
        Me.Enabled = False

        frmMain.GetAssignmentData((_CurrEmp.District).PadLeft(3, "0"c), _CurrEmp.SSN, modGlobal.getFullYear(TELTANORClass.UserYear), qdtpWeekStart.DateOnScreen)
        qgrdWeek.Sort(DateCol, System.ComponentModel.ListSortDirection.Ascending)
        booSearchPerformed = True
        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
