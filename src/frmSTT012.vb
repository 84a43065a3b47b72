' Maintains teacher absence types in an editable grid whose rows hold an STT code, a description,
' a rate and a numeric call-in code. The constructor binds the caller's table, keeps a copy of it
' and rebuilds the grid columns with input limits and display formats. Toolbar and menu clicks all
' go through one handler that dispatches on the item's name. Cell edits and deletes set a dirty
' flag, which the save path and the closing prompt both read. Saving commits the pending edit,
' validates every row, strips empty rows, passes the table to frmMain.SaveTeacherAbsenceTypes,
' then reloads the absence types and rebinds the grid. The nested STTRequestParms packs report
' request fields into one fixed-layout string, and PayrollCycleComparer orders codes by their
' two-digit year and then by their letter.
Imports System.Text
Imports QSSNETBase
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORGlobalFunctions
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports System.Math
Imports System.ComponentModel

''' <summary>
''' The base class's maintenance overrides are kept here, but most of them are left empty; the
''' working logic sits in the grid, save and validation routines further down.
''' </summary>
Public Class frmSTT012
    Inherits VirtualMaintForm

#Region "Class Constants"
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

#End Region

#Region "Variables"
    ' Declarations
    Private _caller As Object

    Private _currReportReqParms As STTRequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse

    Private _currOutStandingDate As DateTime = TELTANORDateTimePicker.ZERO_DATE
    Private _currWarrantType As String = Nothing

    Private _SSManager As TELTANORStatusStripManager

    Private _repOption As ReportTitleOption

    ''' <summary>
    ''' Preset values come from the STT1XX entry of STTPresets.DefaultSTTPresets; only ClearPresets
    ''' and the empty LoadPresets touch them through CurrPresets.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    ''' <summary>
    ''' Maps payroll cycle codes to descriptions. It is a SortedList with the default string
    ''' ordering, so keys sort as plain text and not through PayrollCycleComparer.
    ''' </summary>
    Private _slPayrollCycle As New SortedList(Of String, String)
    ''' <summary>
    ''' Set by any cell value change and by row deletion. It is cleared on Load and after a
    ''' successful save, and it is read by SaveFunction and by FormClosing.
    ''' </summary>
    Private _isDirty As Boolean
    ''' <summary>
    ''' Snapshot of the table as first bound, refreshed after each successful save. The grid itself
    ''' stays bound to the live table.
    ''' </summary>
    Private _dtOriginal As DataTable
#End Region


#Region "Enumerations"
    ''' <summary>
    ''' The single value 12 is the option that ValidateData accepts; every other option fails
    ''' validation.
    ''' </summary>
    Public Enum ReportTitleOption
        TEACHER_ABSENCE_TYPE_MAINTENANCE = 12
    End Enum


#End Region

#Region "Nested Classes"
    ''' <summary>
    ''' Orders codes of the form "09M": the first two characters are compared as a number, then the
    ''' third as a one-character string.
    ''' </summary>
    Private Class PayrollCycleComparer
        Implements IComparer(Of String)

        ' PayRollCycle Code array "09M", "09B", "09W"
        Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            Dim FY1 As Integer
            Dim FY2 As Integer

            Dim code1 As String
            Dim code2 As String

            Try
                ' Example: "09M" against "10B" gives 9 < 10, so the result is -1 whatever the
                ' letters are. "09M" against "09B" ties on the year, and M > B gives 1.
                FY1 = CInt(x.Substring(0, 2))
                FY2 = CInt(y.Substring(0, 2))

                code1 = x.Substring(2, 1)
                code2 = y.Substring(2, 1)

                If FY1 > FY2 Then
                    Return 1
                ElseIf FY1 < FY2 Then
                    Return -1
                Else
                    If FY1 = FY2 Then
                        If code1 > code2 Then
                            Return 1
                        ElseIf code1 < code2 Then
                            Return -1
                        End If
                    End If
                End If
            Catch ex As Exception
                Return 0
            End Try

            Return 0
        End Function
    End Class

    ''' <summary>
    ''' Request parameters for the report launcher. ToString lays the fields out in a fixed order so
    ''' the receiver can read them by position.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms

        ' Amended - add Rfu to parms class
        Public Shared ReadOnly SIZE As Integer = 4000 ' property pack block

        ' Declarations

        Private _dist As String  ' Mandatory
        Private _FY As String ' Mandatory
        Private _siteNumber As String = "0000" ' Mandatory
        Private _streamFile As String = "STT100ST.!PJSCH.!PACT" ' Mandatory

        Private _ReportOption As ReportTitleOption


        Private _Date As DateTime = TELTANORDateTimePicker.ZERO_DATE
        Private _MonthYear As String = "    "
        Private _YTD As String = "N"
        Private _PayrollCycleCode As String = "   "
        Private _SummaryFlag As String = " "
        Private _AddFiscalYear As String = "N"
        Private _SSN As String = "       "
        Private _ssnMask As String
        ''' <summary>
        ''' Filler of 3876 spaces, appended as the tail of every packed request because the option
        ''' Select has only a Case Else.
        ''' </summary>
        Private _rfu As String = Space(3876)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies district, fiscal year, date and site number into the properties. Every other
        ''' field keeps the default set at its declaration.
        ''' </summary>
        Public Sub New(dist As String, fy As String, osDate As DateTime, warrantType As String, Optional siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.Date = osDate
            Me.SiteNumber = siteNumber

        End Sub


        ''' <summary>
        ''' Field order is: district fixed to 3 with "0" fill, the full year from getFullYear, site
        ''' number, stream file fixed to 30, district again fixed to 2, raw FY, report option, title
        ''' fixed to 50, then Rfu. Changing this order shifts every later field for the reader.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString

            Dim builder As New StringBuilder(SIZE)

            With builder

                ' District and site are not padded by this method beyond what GetFixedLengthString
                ' does, so SiteNumber must already hold its final width, as the "0000" default
                ' does.
                .Append(GetFixedLengthString(Dist, 3, "0"C, False))
                .Append(getFullYear(FY))
                .Append(Me.SiteNumber)
                .Append(GetFixedLengthString(Me.StreamFile, 30, " "C, True))
                .Append(GetFixedLengthString(Me.Dist, 2, "0"C, False))
                .Append(Me.FY)
                .Append(Me.ReportOption)
                ' The title is looked up from the report option and forced to 50 characters with
                ' space fill, so the next field always starts at the same offset.
                .Append(GetFixedLengthString(GetReportTitle(ReportOption), 50, " "C, True))


                Select Case Me.ReportOption
                    ' Unique to each report and queriesField
                    Case Else

                        .Append(_rfu)

                End Select


            End With

            Return builder.ToString

        End Function

        Public Property SsnMask() As String
            Get
                Return _ssnMask
            End Get
            Set(ByVal value As String)
                _ssnMask = value
            End Set
        End Property

#Region "IReportRequestParms"


        Public Property Dist As String
            Get
                Return _dist
            End Get
            Set(ByVal value As String)
                _dist = value
            End Set
        End Property

        Public Property FY As String
            Get
                Return _FY
            End Get
            Set(ByVal value As String)
                _FY = value
            End Set
        End Property

        Public Property [Date] As Date
            Get
                Return _Date
            End Get
            Set(ByVal value As Date)
                _Date = value
            End Set
        End Property


        Public Property StreamFile As String
            Get
                Return _streamFile
            End Get
            Set(ByVal value As String)
                _streamFile = value
            End Set
        End Property

        Public Property SiteNumber As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal value As String)
                _siteNumber = value
            End Set
        End Property



#End Region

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

#Region "Constructors"
    ''' <summary>
    ''' Main constructor. It binds the caller's table directly, so grid edits change that same
    ''' table, while the copy taken first stays unchanged as the baseline.
    ''' </summary>
    Public Sub New(caller As Object, referenceNode As LinkNode, maintReq As MaintRequest, [option] As ReportTitleOption, dtData As DataTable)

        ' This call is required by the Windows Form Designer.
        MyBase.New(caller, referenceNode, maintReq)


        InitializeComponent()

        _repOption = [option]
        _dtOriginal = dtData.Copy
        Me.qgrdAbs.DataSource() = dtData
        qgrdAbs.Columns("STTCode").HeaderText = "STT Code"

        ' The header text is set before and again inside setGridFormat, because the grid columns
        ' are rebuilt there.
        setGridFormat(Me.qgrdAbs)

        ' Add any initialization after the InitializeComponent() call.

        PeformStartupChores()

    End Sub

    ''' <summary>
    ''' Constructor without data. The parms argument is not stored, and the grid is left unbound and
    ''' unformatted.
    ''' </summary>
    Public Sub New(caller As Object, maintReq As MaintRequest, parms As STTRequestParms, [option] As ReportTitleOption)

        ' This call is required by the Windows Form Designer.
        MyBase.New(caller, maintReq)

        InitializeComponent()

        _repOption = [option]

        PeformStartupChores()

    End Sub

#End Region


#Region "Utility"

    ''' <summary>
    ''' Rebuilds the grid's columns from the bound DataTable by ordinal: 0 and 3 take at most 2
    ''' characters, 1 takes 20, 2 takes 6, and later columns become calendar or text columns.
    ''' Afterwards it sets alignment, formats and widths.
    ''' </summary>
    Private Sub setGridFormat(ByRef dGrid As TELTANORGridNET)
        With dGrid
            .MultiSelect = False
            .AllowAddNew = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False


            .BackgroundColor = BackColor
            .RowHeadersVisible = False
            .Editable = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim g_textStyleFont As New Font("Courier New", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .DefaultCellStyle.Font = g_textStyleFont
            ' Nothing is rebuilt when no columns exist yet, for example when no data source has
            ' been bound.
            If .Columns.Count <> 0 Then
                Dim dtViewData As DataTable = dGrid.DataSource

                ' The source is detached while columns are added by hand and reattached
                ' afterwards; DataPropertyName is what ties each added column back to its data
                ' column.
                dGrid.DataSource() = Nothing
                Dim column As DataColumn

                For Each column In dtViewData.Columns
                    ' The rule is that each data column must be String or Double (or DateTime from
                    ' ordinal 4 on). If a column of another type is skipped, the grid column at
                    ' that ordinal no longer matches, and the lines after the Select address the
                    ' wrong column.
                    Select Case column.Ordinal
                        Case 0, 3
                            If column.DataType Is Type.GetType("System.String") Or column.DataType Is Type.GetType("System.Double") Then
                                Dim txtCol As New DataGridViewTextBoxColumn
                                txtCol.Name = column.ColumnName
                                ' Two characters matches the call-in code format enforced by
                                ' CALLIN_KeyPress, so a call-in entry can be at most two digits,
                                ' such as "07".
                                txtCol.MaxInputLength = 2
                                dGrid.Columns.Add(txtCol)
                            End If


                        Case 1
                            If column.DataType Is Type.GetType("System.String") Or column.DataType Is Type.GetType("System.Double") Then
                                Dim txtCol As New DataGridViewTextBoxColumn
                                txtCol.Name = column.ColumnName
                                txtCol.MaxInputLength = 20
                                dGrid.Columns.Add(txtCol)
                            End If
                        Case 2

                            If column.DataType Is Type.GetType("System.String") Or column.DataType Is Type.GetType("System.Double") Then
                                Dim txtCol As New DataGridViewTextBoxColumn
                                txtCol.Name = column.ColumnName
                                txtCol.MaxInputLength = 6
                                dGrid.Columns.Add(txtCol)
                            End If

                        Case Else
                            If column.DataType Is Type.GetType("System.DateTime") Then
                                Dim txtCol As New TELTANORNullableCalendarColumn
                                txtCol.DefaultCellStyle.NullValue = ""
                                txtCol.Name = column.ColumnName
                                dGrid.Columns.Add(txtCol)
                            End If
                            If column.DataType Is Type.GetType("System.String") Or column.DataType Is Type.GetType("System.Double") Then
                                Dim txtCol As New DataGridViewTextBoxColumn
                                txtCol.Name = column.ColumnName
                                dGrid.Columns.Add(txtCol)
                            End If

                    End Select
                    ' Header text is taken from the column name, so column 3 shows "Call-in Code",
                    ' the name ValidateData(data) also looks up.
                    dGrid.Columns(column.Ordinal).DataPropertyName = column.ColumnName
                    dGrid.Columns(column.Ordinal).HeaderText = column.ColumnName
                Next


                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Numeric rates display with grouping and two decimals, for example 1234.5 shows
                ' as "1,234.50". A String column keeps its text unformatted.
                .Columns(2).DefaultCellStyle.Format = "#,##0.00"
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Column 1 gets room for 20 characters of the Courier New 8 font plus 30%,
                ' matching its 20-character input limit, and MinimumWidth keeps auto-sizing from
                ' narrowing it.
                Dim s As New SizeF
                Using gr As Graphics = .CreateGraphics
                    s = gr.MeasureString("XXXXXXXXXXXXXXXXXXXX", g_textStyleFont)
                End Using
                .Columns(1).Width = (s.Width * 1.3)
                .Columns(1).MinimumWidth = .Columns(1).Width

                ' A numeric call-in value is shown with two digits, for example 7 as "07".
                .Columns(3).DefaultCellStyle.Format = "00"
                dGrid.DataSource() = dtViewData
                qgrdAbs.Columns("STTCode").HeaderText = "STT Code"
                .WordWrap = False
                .AutoSizeColumnsMode() = DataGridViewAutoSizeColumnsMode.AllCells
                .AutoResizeColumns()
            End If




        End With
    End Sub
    Private Sub ShowControls([option] As ReportTitleOption)

    End Sub

    ''' <summary>
    ''' The status strip manager must exist before any DisplayStatus call, because DisplayStatus
    ''' goes through SSManager.
    ''' </summary>
    Private Sub PeformStartupChores()

        ' Setup toolbar and menu
        SetupToolbarAndMenus()

        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.MONTH_YEAR)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.CONT_INDEX, DATA_FORM_MODE.NEW_MODE)

        ClearDatesOnForm(Me)


        PopulateWarrantTypes()
        LoadPresets()

   
    End Sub
    Private Sub LoadPresets()
        With CurrPresets
            If .RetainPresets Then

            End If

            If Not isZeroDate(.OADate) Then
            End If


        End With

    End Sub
    ''' <summary>
    ''' Checks rows top to bottom and stops at the first row that fails, so rows below a bad one
    ''' keep their old colouring.
    ''' </summary>
    Private Function ValidateGrid() As Boolean
        Dim rowNo As Integer

        For rowNo = 0 To qgrdAbs.Rows.Count - 1
            If Not ValidateLine(rowNo) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns True when the save succeeded or there was nothing to save, and False when validation
    ''' or the save failed. Both callers rely on False to keep the form open.
    ''' </summary>
    Private Function SaveFunction() As Boolean
        ' EndEdit commits a cell still in edit mode, so its value reaches the table and
        ' CellValueChanged sets the dirty flag before that flag is tested.
        qgrdAbs.EndEdit()
        If Not _isDirty Then Return True

        If Not ValidateGridEntries() Then Return False
        Dim dt As DataTable = TryCast(qgrdAbs.DataSource, DataTable)
        ' Validation runs on the grid before empty rows are dropped, so a fully blank row passes,
        ' because every check needs some field filled.
        RemoveEmptyRows(dt)

        ' After a successful save the grid is rebound to dtAbsenceType as reloaded by
        ' frmMain.GetAbsenceType, so later edits apply to that table and not to the one passed to
        ' the constructor.
        If frmMain.SaveTeacherAbsenceTypes(dt) Then
            DisplayStatus("Teacher Absence Type saved.")
            dt = New DataTable()
            TableBuild(dt, "AT")
            My.Forms.frmMain.GetAbsenceType()

            qgrdAbs.DataSource = dtAbsenceType
            qgrdAbs.Columns("STTCode").HeaderText = "STT Code"
            qgrdAbs.AutoResizeColumns()
            ' The baseline copy and the dirty flag are reset only on success; on failure the edits
            ' stay and the flag stays set.
            _dtOriginal = dtAbsenceType.Copy()
            _isDirty = False
        Else
            DisplayStatus("Unable to save Teacher Absence Type.")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Same save path as SaveFunction, but it runs even when nothing changed, strips empty rows
    ''' before validating, and gives no result to its caller.
    ''' </summary>
    Private Sub SavePresets()
        qgrdAbs.EndEdit()
        Dim dt As DataTable = TryCast(qgrdAbs.DataSource, DataTable)
        RemoveEmptyRows(dt)
        If ValidateGridEntries() Then
            If frmMain.SaveTeacherAbsenceTypes(dt) Then
                DisplayStatus("Teacher Absence Type saved.")
                dt = New DataTable()
                TableBuild(dt, "AT")
                My.Forms.frmMain.GetAbsenceType()
                qgrdAbs.DataSource = dtAbsenceType
                qgrdAbs.Columns("STTCode").HeaderText = "STT Code"
                _dtOriginal = dtAbsenceType.Copy()
                qgrdAbs.AutoResizeColumns()
                _isDirty = False
            Else
                DisplayStatus("Unable to save Teacher Absence Type.")
            End If

        End If
    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

    Private Sub PopulateWarrantTypes()

    End Sub

    ''' <summary>
    ''' Runs the STT code, rate and call-in checks in that order; AndAlso skips the later checks
    ''' once one fails, so the status bar shows only the first problem.
    ''' </summary>
    Private Function ValidateLine(iRow As Integer) As Boolean

        Dim succeeded As Boolean = True

        If Not ValidateSTTCode(iRow) Then
            succeeded = False
        End If

        If succeeded AndAlso Not ValidateRate(iRow) Then
            succeeded = False
        End If

        If succeeded AndAlso Not ValidateCallInCode(iRow) Then
            succeeded = False
        End If

        ' A failed row is painted red on white; a passing row gets the alternating background,
        ' LemonChiffon on odd indexes and white on even ones.
        If Not succeeded Then
            qgrdAbs.Rows(iRow).DefaultCellStyle.BackColor = Color.Red
            qgrdAbs.Rows(iRow).DefaultCellStyle.ForeColor = Color.White
        Else
            If iRow Mod 2 > 0 Then
                qgrdAbs.Rows(iRow).DefaultCellStyle.BackColor = Color.LemonChiffon
            Else
                qgrdAbs.Rows(iRow).DefaultCellStyle.BackColor = Color.White
            End If
        End If

        Return succeeded

    End Function
    ''' <summary>
    ''' A rate is allowed on an empty code row only when the rate is empty too; once a code is
    ''' present, any non-empty rate must pass IsNumeric.
    ''' </summary>
    Private Function ValidateRate(iRow As Integer) As Boolean
        If Not ValidateRowExists(iRow) Then Return False


        ' "Empty" here means Nothing or a value whose text is "", so a DBNull cell counts as
        ' empty.
        If qgrdAbs.Rows(iRow).Cells(0).Value Is Nothing OrElse qgrdAbs.Rows(iRow).Cells(0).Value.ToString = "" Then
            If qgrdAbs.Rows(iRow).Cells(2).Value Is Nothing OrElse qgrdAbs.Rows(iRow).Cells(2).Value.ToString = "" Then Return True
            DisplayStatus("Rate cannot be entered without STT Code")
            Return False
        End If

        If qgrdAbs.Rows(iRow).Cells(2).Value.ToString <> "" AndAlso Not IsNumeric(qgrdAbs.Rows(iRow).Cells(2).Value) Then
            DisplayStatus("Rate must be a numeric value.")
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' With a description present, the code cell must not be Nothing. With no description, the code
    ''' must be empty, so a code cannot stand alone.
    ''' </summary>
    Private Function ValidateSTTCode(iRow As Integer) As Boolean
        If Not ValidateRowExists(iRow) Then Return False

        If ValidateLineDesc(iRow) Then
            If qgrdAbs.Rows(iRow).Cells(0).Value Is Nothing Then
                DisplayStatus("STT code is required")
                Return False
            End If

        ElseIf qgrdAbs.Rows(iRow).Cells(0).Value IsNot Nothing AndAlso qgrdAbs.Rows(iRow).Cells(0).Value.ToString <> "" Then
            DisplayStatus("Description is required")
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' A call-in code is required only on rows that carry an STT code; rows without one pass this
    ''' check.
    ''' </summary>
    Private Function ValidateCallInCode(iRow As Integer) As Boolean
        If Not ValidateRowExists(iRow) Then Return False

        If qgrdAbs.Rows(iRow).Cells(0).Value IsNot Nothing AndAlso qgrdAbs.Rows(iRow).Cells(0).Value.ToString <> "" Then
            If qgrdAbs.Rows(iRow).Cells(3).Value Is Nothing OrElse qgrdAbs.Rows(iRow).Cells(3).Value.ToString = "" Then
                DisplayStatus("Numeric Call-in absence reason code is required")
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' DataRow version of the description check on column 1; a null field reads as DBNull, whose
    ''' text is "", and so counts as missing.
    ''' </summary>
    Private Function ValidateLineDesc(drow As DataRow) As Boolean
        If drow(1) Is Nothing OrElse drow(1).ToString = "" Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Returns False for an out-of-range row, which callers treat the same as a missing
    ''' description.
    ''' </summary>
    Private Function ValidateLineDesc(iRow As Integer) As Boolean
        If Not ValidateRowExists(iRow) Then Return False
        If qgrdAbs.Rows(iRow).Cells(1).Value Is Nothing OrElse qgrdAbs.Rows(iRow).Cells(1).Value.ToString = "" Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Valid indexes run from 0 to Rows.Count - 1; an empty grid rejects every index.
    ''' </summary>
    Private Function ValidateRowExists(iRow As Integer) As Boolean
        If iRow < 0 Or iRow > qgrdAbs.Rows.Count - 1 Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Only the toolbar buttons and two menu items get icons; the keys named in the tooltips are
    ''' not bound in this routine.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save [F9]"

        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"

        tsbAdd.ToolTipText = "Add [Ctrl + F6]"
        tsbAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsbDelete.ToolTipText = "Delete [Ctrl + Shift + D]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

    End Sub

#End Region

#Region "Overrides"

    Public Overrides Sub ClearForm()


    End Sub

    ''' <summary>
    ''' Closing goes through FormClosing, so the unsaved-changes prompt still applies.
    ''' </summary>
    Public Overrides Sub CloseForm()
        Close()
    End Sub

    Public Overrides Sub CloseForm(caller As Object)
        Close()
    End Sub

    Public Overrides Function DeleteData() As Boolean

    End Function

    Public Overrides Function DeleteData(data As Object) As Boolean

    End Function

    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(data As Object)


    End Sub

    Public Overrides Sub DisplayData(data As Object, mode As TELTANOREnumerations.DATA_FORM_MODE)


    End Sub

    ''' <summary>
    ''' All validation and save messages reach the user through this one status line, so each new
    ''' message replaces the last.
    ''' </summary>
    Public Overrides Sub DisplayStatus(msg As String)
        Me.SSManager.setStatusMessage(msg)
    End Sub

    Public Overrides Sub GetData()

    End Sub

    Public Overrides Sub GetData(parms As Object)

        GetData()

    End Sub

    Public Overrides Property HatchColor As Color
        Get

        End Get
        Set(value As Color)

        End Set
    End Property

    ''' <summary>
    ''' The outcome is read from CurrReportRequestResponse, which this form never assigns itself;
    ''' SaveData depends on that property having been set first.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If Not ValidateData() Then Return False

        Select Case Me._repOption


            Case Else

        End Select

        DisplayStatus(Me.CurrReportRequestResponse.ToString)

        Return Me.CurrReportRequestResponse.IsOK
    End Function

    Public Overrides Function SaveData(data As Object) As Boolean

        Return SaveData()

    End Function

    Public Overrides Sub SetFormMode()


    End Sub

    Public Overrides Sub SetFormMode(mode As TELTANOREnumerations.DATA_FORM_MODE)


    End Sub

    ''' <summary>
    ''' Accepts only the teacher absence type option; any other option fails without further checks.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()

        Select Case Me._repOption
            Case ReportTitleOption.TEACHER_ABSENCE_TYPE_MAINTENANCE

            Case Else
                Return False
        End Select


        Return True
    End Function

    ''' <summary>
    ''' Runs the form's own ValidateChildren first, then checks every row: a code needs a
    ''' description and a call-in code, a row without a code must have neither, description and
    ''' call-in must be both filled or both blank, and call-in codes must be unique.
    ''' </summary>
    Private Function ValidateGridEntries() As Boolean
        If Not ValidateChildren() Then Return False
        Dim success As Boolean = True
        Dim iRow As Integer
        ' Values are trimmed before the emptiness tests, so a cell holding only spaces counts as
        ' blank.
        For iRow = 0 To qgrdAbs.RowCount - 1
            Try
                If qgrdAbs.Item(0, iRow).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(0, iRow).Value.ToString()) <> "" Then
                    If qgrdAbs.Item(1, iRow).Value Is Nothing OrElse Trim(qgrdAbs.Item(1, iRow).Value.ToString()) = "" Then
                        DisplayStatus("STT Description is required.")
                        success = False

                    End If
                    If qgrdAbs.Item(3, iRow).Value Is Nothing OrElse Trim(qgrdAbs.Item(3, iRow).Value.ToString()) = "" Then
                        DisplayStatus("STT Call in Code is required.")
                        success = False
                    End If

                Else

                    If qgrdAbs.Item(1, iRow).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(1, iRow).Value.ToString()) <> "" Then
                        DisplayStatus("STT Code is required.")
                        success = False
                    End If
                    If qgrdAbs.Item(3, iRow).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(3, iRow).Value.ToString()) <> "" Then
                        DisplayStatus("STT Code is required.")
                        success = False
                    End If
                End If
                ' This pairing check applies to rows with and without a code, so a row can set
                ' success False twice, and the message left showing is the last one written.
                If qgrdAbs.Item(1, iRow).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(1, iRow).Value.ToString()) <> "" Then
                    If qgrdAbs.Item(3, iRow).Value Is Nothing OrElse Trim(qgrdAbs.Item(3, iRow).Value.ToString()) = "" Then
                        DisplayStatus("STT Call in Code is required.")
                        success = False

                    End If
                ElseIf qgrdAbs.Item(3, iRow).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(3, iRow).Value.ToString()) <> "" Then
                    DisplayStatus("STT Description is required.")
                    success = False
                End If

         
                ' Each call-in code is compared only with the rows below it, by exact untrimmed
                ' text. Rows 0 and 2 both holding "05" flag row 0, while "5" and "05" count as
                ' different.
                If qgrdAbs.Item(3, iRow).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(3, iRow).Value.ToString()) <> "" Then
                    For iRow2 As Integer = iRow + 1 To qgrdAbs.RowCount - 1

                        If qgrdAbs.Item(3, iRow2).Value IsNot Nothing AndAlso Trim(qgrdAbs.Item(3, iRow2).Value.ToString()) <> "" AndAlso
                            qgrdAbs.Item(3, iRow).Value.ToString() = qgrdAbs.Item(3, iRow2).Value.ToString() Then
                            DisplayStatus("Duplicate STT Call in Codes are not allowed.")
                            success = False

                        End If
                    Next
                End If

                ' The first failing row is painted red and the method returns at once. Passing
                ' rows are repainted with the alternating background and black text, which undoes
                ' an earlier red mark.
                If Not success Then
                    qgrdAbs.Rows(iRow).DefaultCellStyle.BackColor = Color.Red
                    qgrdAbs.Rows(iRow).DefaultCellStyle.ForeColor = Color.White
                    Return success
                Else
                    If iRow Mod 2 > 0 Then
                        qgrdAbs.Rows(iRow).DefaultCellStyle.BackColor = Color.LemonChiffon
                        qgrdAbs.Rows(iRow).DefaultCellStyle.ForeColor = Color.Black
                    Else
                        qgrdAbs.Rows(iRow).DefaultCellStyle.BackColor = Color.White
                        qgrdAbs.Rows(iRow).DefaultCellStyle.ForeColor = Color.Black
                    End If
                End If
            Catch ex As Exception


                Continue For
            End Try
        Next
        Return success

    End Function

    ''' <summary>
    ''' Checks rows of a DataTable by the column names STTCode, Description and Call-in Code, as
    ''' well as by ordinals 0 and 3, so the table must keep those names and that column order.
    ''' </summary>
    Public Overrides Function ValidateData(data As Object) As Boolean
        Dim isValid As Boolean

        Select Case _repOption
            Case ReportTitleOption.TEACHER_ABSENCE_TYPE_MAINTENANCE
                Dim dataSet As DataTable = TryCast(data, DataTable)
                ' Data that is not a DataTable skips the row checks and goes straight to the
                ' ValidateData() check.
                If dataSet Is Nothing Then Exit Select

                For Each drow As DataRow In dataSet.Rows
                    ' Null fields come back as DBNull, not Nothing, so it is the ToString and Trim
                    ' tests that catch them.
                    If drow(3) IsNot Nothing AndAlso drow(3).ToString() <> "" Then
                        If drow(0) Is Nothing OrElse drow(0).ToString().Trim().Length < 1 Then
                            DisplayStatus("STT Code is required.")
                            Return False
                        End If

                        If drow("Description") Is Nothing OrElse drow("Description").ToString().Trim().Length < 1 Then
                            DisplayStatus("STT Description is required.")
                            Return False
                        End If

                    End If

                    If drow("STTCode") IsNot Nothing AndAlso drow("STTCode").ToString() <> "" Then
                        If drow("Description") Is Nothing OrElse drow("Description").ToString().Trim().Length < 1 Then
                            DisplayStatus("STT Description is required.")
                            Return False
                        End If
                        If drow("Call-in Code") Is Nothing OrElse drow("Call-in Code").ToString().Trim().Length < 1 Then
                            DisplayStatus("STT Call in Code is required.")
                            Return False
                        End If
                    End If

                    If drow("Description") IsNot Nothing AndAlso drow("Description").ToString() <> "" Then
                        If drow("STTCode") Is Nothing OrElse drow("STTCode").ToString().Trim().Length < 1 Then
                            DisplayStatus("STT Code is required.")
                            Return False
                        End If
                        If drow("Call-in Code") Is Nothing OrElse drow("Call-in Code").ToString().Trim().Length < 1 Then
                            DisplayStatus("STT Call in Code is required.")
                            Return False
                        End If
                    End If

                Next

            Case Else
                Return False

        End Select

        ' After the row checks pass, the result of the parameterless ValidateData decides, which
        ' again accepts only the teacher absence type option.
        isValid = ValidateData()

        Return isValid

    End Function
#End Region

#Region "Properties"

    Friend ReadOnly Property CurrPresets As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get

    End Property

    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property


    Public Property CurrOutStandingDate As Date
        Get
            Return _currOutStandingDate
        End Get
        Private Set(value As Date)
            _currOutStandingDate = value
        End Set
    End Property

    Public Property CurrWarrantType As String
        Get
            Return _currWarrantType
        End Get
        Private Set(value As String)
            _currWarrantType = value
        End Set
    End Property

    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property

    ''' <summary>
    ''' Exists from PeformStartupChores on; before that, DisplayStatus has no manager to write to.
    ''' </summary>
    Public ReadOnly Property SSManager As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Public Property CurrReportReqParms As STTRequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As STTRequestParms)
            _currReportReqParms = value
        End Set
    End Property


#End Region


#Region "Event Handlers"
    ''' <summary>
    ''' Dispatches on substrings of the clicked item's name, so the order of the tests matters:
    ''' names containing "SaveClose" must be matched before the plain "Close" test, and the first
    ''' matching test wins.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As System.EventArgs) Handles tsbAdd.Click, tsmAdd.Click, tsmDelete.Click, tsbDelete.Click, _
         tsmPrintScreen.Click, tsbPrintScreen.Click, _
         tsmSaveReportPreset.Click, tsbSaveReportPreset.Click, tsbSaveClose.Click, tsmSaveClose.Click, tsmClose.Click
        Dim menuItem As ToolStripItem
        Dim tsname As String
        Dim dt As DataTable
        If sender Is Nothing Then Exit Sub
        menuItem = TryCast(sender, ToolStripItem)
        If menuItem Is Nothing Then Exit Sub


        tsname = menuItem.Name

        If tsname.Contains("Add") Then
            ' The limit allows at most 96 rows: with 95 rows an add gives 96, and at 96 the add is
            ' refused.
            If Me.qgrdAbs.Rows.Count < 96 Then
                dt = TryCast(qgrdAbs.DataSource, DataTable)
                If dt IsNot Nothing Then
                    ' Add blank datarow to datatable
                    dt.Rows.Add()
                    ' Select and show row added
                    qgrdAbs.Rows(qgrdAbs.Rows.Count - 1).Selected = True
                    DisplayData("")
                End If
            Else
                MsgBox("Maximum number of records is 96.", MsgBoxStyle.Exclamation, "Maximum Reached")
            End If
        ElseIf tsname.Contains("Delete") Then
            ' MultiSelect is off, so at most one row is selected. Removing it from the bound grid
            ' removes its row from the table and marks the form dirty.
            If qgrdAbs.SelectedRows IsNot Nothing AndAlso qgrdAbs.SelectedRows.Count > 0 Then
                For Each row As DataGridViewRow In qgrdAbs.SelectedRows
                    qgrdAbs.Rows.Remove(row)
                Next
                _isDirty = True
            End If
        ElseIf (tsname.Contains("Status")) Then
            ' Display status message
            TELTANORGlobal.ShowStatus("Client server activity")
        ElseIf tsname.Contains("JobScript") Then
            If Not CurrReportRequestResponse Is Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber,
                                                    CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If
        ElseIf tsname.Contains("Retain") Then

        ElseIf (tsname.Contains("ClearOnExit")) Then


        ElseIf (tsname.Contains("SaveReportPreset")) Then
            SavePresets()

        ElseIf (tsname.Contains("RetrieveReportPreset")) Then
            LoadPresets()

        ElseIf (tsname.Contains("Print")) Then
            ' Prints any of the TELTANOR forms in a picture format
            TELTANORFormPrinter.PrintForm(Me, True, True)
        ElseIf (tsname.Contains("Undo")) Then
            ClearForm()
        ElseIf (tsname.Contains("Reset")) Then
            ClearForm()

        ElseIf tsname.Contains("SaveClose") Then
            If SaveFunction() Then
                CloseForm(Me)
            End If
        ElseIf (tsname.Contains("Close")) Then
            CloseForm(Me)

        End If

    End Sub

    ''' <summary>
    ''' Removes rows that are Deleted or fully empty. Slot i of the array is filled only for a row
    ''' to keep, and every null slot marks a row to remove.
    ''' </summary>
    Private Sub RemoveEmptyRows(ByRef dt As DataTable)
        Dim invalidRows As DataRow() = New DataRow(dt.Rows.Count - 1) {}
        Dim index As Integer = 0
        For Each row As DataRow In dt.Rows
            If row.RowState <> DataRowState.Deleted AndAlso Not IsRowEmpty(row) Then
                ' The new row is only a marker and is never added to the table; any non-null value
                ' would serve.
                invalidRows(index) = dt.NewRow()
            End If
            index += 1
        Next

        ' Removal runs from the last index down, so each RemoveAt leaves the lower indexes still
        ' aligned with the array. Example: rows A, blank, B give slots new, Nothing, new, and only
        ' index 1 is removed.
        For i As Integer = invalidRows.Length - 1 To 0 Step -1
            If invalidRows(i) Is Nothing Then
                dt.Rows.RemoveAt(i)
            End If

        Next
    End Sub

    ''' <summary>
    ''' A row is empty when every field is Nothing or has empty text, which includes DBNull.
    ''' Whitespace is not trimmed here, so a field holding a space keeps its row.
    ''' </summary>
    Private Function IsRowEmpty(ByVal dr As DataRow) As Boolean


        For Each element As Object In dr.ItemArray()
            If element IsNot Nothing AndAlso element.ToString() <> "" Then
                Return False
            End If

        Next
        Return True

    End Function

    ''' <summary>
    ''' Keeps each menu item's Enabled state in step with its toolbar twin by swapping the "tsb"
    ''' prefix for "tsm", for example tsbPrintScreen to tsmPrintScreen, and looking that name up
    ''' under every top-level menu.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles tsbSaveReportPreset.EnabledChanged, _
      tsbPrintScreen.EnabledChanged
        Dim miName As String
        If sender Is Nothing Then Exit Sub
        Dim tsb As ToolStripButton = sender
        miName = "tsm" & tsb.Name.Substring(3)
        Dim tsm As ToolStripMenuItem = Nothing
        For i As Integer = 0 To MenuStrip1.Items.Count - 1
            Try
                ' A top-level item that is not a ToolStripMenuItem makes the cast throw and is
                ' skipped.
                tsm = CType(CType(MenuStrip1.Items(i), ToolStripMenuItem).DropDownItems(miName), ToolStripMenuItem)
            Catch ex As Exception

                Continue For
            End Try
            If tsm IsNot Nothing Then
                tsm.Enabled = tsb.Enabled
            End If
        Next

    End Sub
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Cancel keeps the form open; Yes saves and stays open if the save fails; No closes and
    ''' discards the edits.
    ''' </summary>
    Private Sub frmSTT012_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _isDirty Then
            Dim sfResult As DialogResult = MessageBox.Show("You have unsaved changes. Do you want to save them before closing?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If sfResult = DialogResult.Cancel Then
                e.Cancel = True
            ElseIf sfResult = DialogResult.Yes Then
                If Not SaveFunction() Then e.Cancel = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Any key press clears the status line, so validation messages last only until the user types
    ''' again.
    ''' </summary>
    Private Sub frmSTT012_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            DisplayStatus(Nothing)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmSTT012_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowControls(_repOption)

        ' The form opens clean; the flag starts False here regardless of any cell changes raised
        ' while the grid was bound and formatted.
        _isDirty = False


    End Sub


    ''' <summary>
    ''' Reverse lookup from description to code; when several codes share a description, the first
    ''' by sort order is returned, and Nothing is returned when there is no match.
    ''' </summary>
    Private Function GetPayrollCycleCode(sDesc As String) As String
        If _slPayrollCycle.Count <> 0 AndAlso _slPayrollCycle.ContainsValue(sDesc) Then
            Return _slPayrollCycle.Keys(_slPayrollCycle.IndexOfValue(sDesc))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing for an unknown code or an empty list instead of throwing.
    ''' </summary>
    Private Function GetPayrollCycleDesc(sCode As String) As String

        If _slPayrollCycle.Count <> 0 AndAlso _slPayrollCycle.ContainsKey(sCode) Then
            Return _slPayrollCycle(sCode)
        Else
            Return Nothing
        End If
    End Function

    Private Sub qgrdAbs_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles qgrdAbs.CellValidating

    End Sub


    Private Sub qgrdAbs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles qgrdAbs.CellValueChanged

        _isDirty = True

    End Sub

    ''' <summary>
    ''' The grid reuses its editing TextBox across cells, so both key handlers are detached first.
    ''' Without that they would pile up, and the digits-only filter could carry over into other
    ''' columns.
    ''' </summary>
    Private Sub qgrdAbs_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles qgrdAbs.EditingControlShowing
        Dim dgv As DataGridView
        Dim txtbox As TextBox = Nothing
        dgv = TryCast(sender, DataGridView)
        If dgv Is Nothing Then Exit Sub
        txtbox = TryCast(e.Control, TextBox)
        If txtbox IsNot Nothing Then
            RemoveHandler txtbox.KeyPress, New KeyPressEventHandler(AddressOf STTCODE_KeyPress)
            RemoveHandler txtbox.KeyPress, New KeyPressEventHandler(AddressOf CALLIN_KeyPress)
        End If
        ' Column 0 gets upper-casing and column 3 gets the digits-only filter; the other columns
        ' keep plain typing.
        Select Case dgv.CurrentCell.ColumnIndex
            Case 0
                If txtbox IsNot Nothing Then
                    AddHandler txtbox.KeyPress, New KeyPressEventHandler(AddressOf STTCODE_KeyPress)
                End If
            Case 3
                txtbox = TryCast(e.Control, TextBox)
                If txtbox IsNot Nothing Then
                    AddHandler txtbox.KeyPress, New KeyPressEventHandler(AddressOf CALLIN_KeyPress)
                End If
            Case Else
        End Select
    End Sub

    Private Sub CALLIN_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Keys that are neither a number nor backspace are swallowed. Char.IsNumber also accepts
        ' non-ASCII numeric characters, and upper-casing leaves digits unchanged.
        e.Handled = Not Char.IsNumber(e.KeyChar) AndAlso Not e.KeyChar = ControlChars.Back
        If Not e.Handled Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub


    ''' <summary>
    ''' Upper-cases each typed character, so "ab" is entered as "AB"; no character is blocked.
    ''' </summary>
    Private Sub STTCODE_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.KeyChar = Char.ToUpper(e.KeyChar)
        e.Handled = False
    End Sub

#End Region

End Class
