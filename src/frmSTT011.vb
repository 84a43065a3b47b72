' A Windows Forms maintenance screen that shows one D_SUBSTITUTE record's name, SSN and day and
' percent totals next to a grid of assignment history rows for a chosen year. The first
' constructor receives a filled DataTable and D_SUBSTITUTE, binds the table to qgrdAssnHistory,
' copies the record into text boxes and rebuilds the grid columns. Both constructors then run
' PeformStartupChores to set up icons, status strips, date pickers and presets. On Load, names
' from CurrEmployee and the user year are shown and the SSN display is set again. Enter in the
' year box or the search items pass _dtAbs to frmMain.GetAssnHistory, and the nested
' STTRequestParms builds a fixed-width argument string for a report request.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports System.Text
Imports BRIVOZA.STTPresets
Imports BRIVOZA.modGlobal

Public Class frmSTT011
    Inherits VirtualMaintForm

#Region "Local Constants"
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

    ''' <summary>
    ''' Passed into both constructors and kept in _repOption; STTRequestParms.ToString writes this
    ''' value into the request string and also uses it to pick the title text through
    ''' GetReportTitle.
    ''' </summary>
    Public Enum ReportTitleOption As Integer
        SUB_TEACH_ASSN_UPDATE = 10
        SUB_TEACH_ASSN_HIST = 12
    End Enum

#End Region

#Region "Nested classes"
    ''' <summary>
    ''' Holds the values for one report request; only Dist, FY, SiteNumber, StreamFile, ReportOption
    ''' and Rfu reach the string built by ToString, and the other fields just keep their defaults.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms

        Private _dist As String
        Private _FY As String
        ''' <summary>
        ''' Appended without padding, so a value of any other length than four characters moves
        ''' every later field in the positional string.
        ''' </summary>
        Private _siteNumber As String = "0000"
        ''' <summary>
        ''' Padded with spaces to 30 characters when written.
        ''' </summary>
        Private _streamFile As String = "STT100ST.!PJSCH.!PACT"

        Private _ReportOption As ReportTitleOption
        ''' <summary>
        ''' ZERO_DATE marks a date that has not been set.
        ''' </summary>
        Private _Date As Date = TELTANORDateTimePicker.ZERO_DATE

        ''' <summary>
        ''' These defaults are blanks or "N" of fixed widths: four spaces, three spaces, one space
        ''' and seven spaces.
        ''' </summary>
        Private _MonthYear As String = "    "
        Private _YTD As String = "N"
        Private _PayrollCycleCode As String = "   "
        Private _SummaryFlag As String = " "
        Private _AddFiscalYear As String = "N"
        Private _SSN As String = "       "
        Private _ssnMask As String
        ''' <summary>
        ''' Written last as blank filler after the title; its 3876 spaces make up most of the
        ''' request string.
        ''' </summary>
        Private _rfu As String = Space(3876)


        ''' <summary>
        ''' Only the starting capacity of the StringBuilder in ToString; the real length also
        ''' depends on the FY text, the year text and the option text.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Only Dist, FY, Date and SiteNumber are stored. The other fields keep their defaults.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional ByVal siteNumber As String = "0000")
            With Me
                .Dist = dist
                .FY = fy
                .Date = osDate
                .SiteNumber = siteNumber
            End With
        End Sub

        ''' <summary>
        ''' Builds the positional argument string field by field: Dist as 3 characters with '0'
        ''' fill, the year from getFullYear, SiteNumber, StreamFile at 30, Dist again at 2, FY as
        ''' given, the option, a 50-character title and the filler. For example, Dist "5" is written
        ''' both as a 3-character and as a 2-character value filled with '0'.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim args As New System.Text.StringBuilder(frmSTT011.STTRequestParms.SIZE)
            args.Append(CoreRoutines.GetFixedLengthString(Dist, 3, "0"c, False))
            args.Append(getFullYear(FY))
            args.Append(SiteNumber)
            args.Append(CoreRoutines.GetFixedLengthString(StreamFile, 30, " "c, True))
            args.Append(CoreRoutines.GetFixedLengthString(Dist, 2, "0"c, False))
            args.Append(FY)
            args.Append(ReportOption)
            ' GetReportTitle is looked up from the same option, and the text is fixed at 50
            ' characters with spaces so that the filler after it starts at a fixed offset.
            args.Append(CoreRoutines.GetFixedLengthString((modGlobal.GetReportTitle(ReportOption)), 50, " "c, True))
            Select Case ReportOption
                Case ReportTitleOption.SUB_TEACH_ASSN_HIST
            End Select

            args.Append(_rfu)
            Return args.ToString

        End Function

        Public Property SsnMask() As String
            Get
                Return _ssnMask
            End Get
            Set(ByVal Value As String)
                _ssnMask = Value
            End Set
        End Property
        Public Property Dist As String
            Get
                Return _dist
            End Get
            Set(ByVal Value As String)
                _dist = Value
            End Set
        End Property

        Public Property FY As String
            Get
                Return _FY
            End Get
            Set(ByVal Value As String)
                _FY = Value
            End Set
        End Property

        Public Property [Date] As Date
            Get
                Return _Date
            End Get
            Set(ByVal Value As Date)
                _Date = Value
            End Set
        End Property


        Public Property StreamFile As String
            Get
                Return _streamFile
            End Get
            Set(ByVal Value As String)
                _streamFile = Value
            End Set
        End Property

        Public Property SiteNumber As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal Value As String)
                _siteNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Neither constructor sets this, so it holds 0 until a caller assigns
        ''' SUB_TEACH_ASSN_UPDATE or SUB_TEACH_ASSN_HIST.
        ''' </summary>
        Friend Property ReportOption() As ReportTitleOption
            Get
                Return _ReportOption
            End Get
            Set(ByVal Value As ReportTitleOption)
                _ReportOption = Value
            End Set
        End Property


        Public Property MonthYear() As String
            Get
                Return _MonthYear
            End Get
            Set(ByVal Value As String)
                _MonthYear = Value
            End Set
        End Property

        Public Property YTD() As String
            Get
                Return _YTD
            End Get
            Set(ByVal Value As String)
                _YTD = Value
            End Set
        End Property

        Public Property PayrollCycleCode() As String
            Get
                Return _PayrollCycleCode
            End Get
            Set(ByVal Value As String)
                _PayrollCycleCode = Value
            End Set
        End Property

        Public Property SummaryFlag() As String
            Get
                Return _SummaryFlag
            End Get
            Set(ByVal Value As String)
                _SummaryFlag = Value
            End Set
        End Property

        Public Property AddFiscalYear() As String
            Get
                Return _AddFiscalYear
            End Get
            Set(ByVal Value As String)
                _AddFiscalYear = Value
            End Set
        End Property

        Public Property SSN() As String
            Get
                Return _SSN
            End Get
            Set(ByVal Value As String)
                _SSN = Value
            End Set
        End Property

        Public Property Rfu() As String
            Get
                Return _rfu
            End Get
            Set(ByVal Value As String)
                _rfu = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The first two characters are compared as a number, and the third character breaks ties. For
    ''' example, "03M" against "10W" gives -1 because 3 &lt; 10, and "05W" against "05M" gives 1
    ''' because "W" &gt; "M".
    ''' </summary>
    Private Class PayrollCycleComparer
        Implements System.Collections.Generic.IComparer(Of String)
        'orders in MMT vs Payroll Cycle code
        '0mt, 1mt, ... 9mt, 10wt, ...
        'returns 1 if X > Y, 0 if X =Y, -1 if X < Y
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements System.Collections.Generic.IComparer(Of String).Compare
            ' Any value shorter than three characters, Nothing, or one whose first two characters
            ' are not numeric throws inside this block and is reported as equal (0).
            Try
                Dim i As Integer = CInt(x.Substring(0, 2))
                Dim j As Integer = CInt(y.Substring(0, 2))

                Dim s As String = x.Substring(2, 1)
                Dim t As String = y.Substring(2, 1)
                If i > j Then
                    Return 1
                ElseIf i < j Then
                    Return -1
                ElseIf i = j Then
                    If s > t Then
                        Return 1
                    ElseIf s < t Then
                        Return -1
                    End If
                End If
            Catch ex As Exception
                Return 0
            End Try

            ' Reached when both the number and the third character match.
            Return 0
        End Function
    End Class
#End Region

    '<summary>
    '  We use an enum because the report option value is passed to the batch, where
    '  arguments are positional.
    '</summary>


#Region "constructors"

    'called when you are in payroll master maint, the data is already pupulated, and you just want to display it
    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal maintReq As MaintRequest, ByVal [option] As ReportTitleOption, ByVal dtData As DataTable, ByVal dsub As D_SUBSTITUTE)
        ' Order matters here. InitializeComponent must create the controls before they are used.
        ' The DataSource must be set before setGridFormat, because setGridFormat reads the table
        ' back from DataSource and only acts once the grid has generated columns.
        MyBase.new(caller, referenceNode, maintReq)

        Me.InitializeComponent()
        _sub = dsub
        _repOption = [option]
        _dtAbs = dtData
        Me.qgrdAssnHistory.DataSource = _dtAbs
        ' Fills names, SSN and totals from the record; the Load handler later replaces the name
        ' boxes and the SSN text.
        SubstituteToControls(_sub)
        setGridFormat(qgrdAssnHistory)

        'Perform frequently repeated chores
        PeformStartupChores()

    End Sub
    ''' <summary>
    ''' With this constructor _sub and _dtAbs stay Nothing, so both year search handlers return
    ''' without calling GetAssnHistory.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal parms As STTRequestParms, ByVal [option] As ReportTitleOption)
        MyBase.new(caller, maintReq)

        Me.InitializeComponent()

        _repOption = [option]

        'Perform frequently repeated chores
        PeformStartupChores()

    End Sub
#End Region

#Region "Private support functions"
    ''' <summary>
    ''' Replaces the grid's generated columns with typed ones. It detaches the table, adds one
    ''' column per DataColumn in ordinal order, binds each column by name, then reattaches the
    ''' table. The index-based binding and the fixed formats below rely on each table column getting
    ''' exactly one grid column in order, and on at least ten columns being present.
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
            .RowHeadersVisible = False
            .Editable = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Dim dt As DataTable
            If .Columns.Count <> 0 Then
                dt = CType(dGrid.DataSource, DataTable)
                ' Detaching the source clears the columns the grid generated, so the loop below
                ' rebuilds them from the table's own schema.
                dGrid.DataSource = Nothing
                For Each dCol As DataColumn In dt.Columns
                    Dim i As Integer = dCol.Ordinal

                    ' DateTime columns use the nullable calendar column; NullValue "" makes empty
                    ' dates show as blank cells.
                    If dCol.DataType Is (System.Type.GetType("System.DateTime")) Then
                        Dim Dtpcolumn As New TELTANORNullableCalendarColumn
                        Dtpcolumn.DefaultCellStyle.NullValue = ""
                        Dtpcolumn.Name = dCol.ColumnName
                        dGrid.Columns.Add(Dtpcolumn)
                    End If

                    ' String, Double and Int32 columns all become plain text columns; their number
                    ' formats are set by index further down.
                    If dCol.DataType Is (System.Type.GetType("System.String")) _
                        Or dCol.DataType Is (System.Type.GetType("System.Double")) _
                        Or dCol.DataType Is (System.Type.GetType("System.Int32")) Then

                        Dim TXTColumn As New DataGridViewTextBoxColumn
                        TXTColumn.Name = dCol.ColumnName
                        dGrid.Columns.Add(TXTColumn)

                    End If

                    ' bind each column 
                    dGrid.Columns.Item(dCol.Ordinal).DataPropertyName = dCol.ColumnName
                    dGrid.Columns.Item(dCol.Ordinal).HeaderText = dCol.ColumnName

                Next

                ' Text Alignment in Cloumn 1,4,5
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Date Format is Cloumn 0 (MM/dd/yyyy)
                .Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Number Format in Cloumn 6, 7, 8, 9
                .Columns(6).DefaultCellStyle.Format = "##0.0"
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(7).DefaultCellStyle.Format = "##0"
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(8).DefaultCellStyle.Format = "##0.0"
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Format = "##0"
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                'Return the data to the grid
                dGrid.DataSource = dt
                ' Uses the same font as the name text box so the grid matches the rest of the
                ' form; qgrdAssnHistory_Paint measures its width templates with this font.
                .DefaultCellStyle.Font = qtxtFirst.Font
                .Font = qtxtFirst.Font
                .WordWrap = False

            End If
        End With
    End Sub
    Private Sub ShowControls(ByVal [option] As ReportTitleOption)
    End Sub

    ''' <summary>
    ''' Creates _SSManager before anything calls DisplayStatus, which goes through SSManager. Date
    ''' pickers are styled before they are cleared, and presets are loaded last.
    ''' </summary>
    Private Sub PeformStartupChores()
        ' set up toolbar and menu pictures
        SetupToolbarAndMenus()

        'set up button initial states etc.
        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.SHOW_CHECK_BOX_AND_DROP_DOWN)
        ' Starts the status strip in AddMode with the ALL_CANCEL_RESET set of actions.
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.ALL_CANCEL_RESET, DATA_FORM_MODE.AddMode)

        'Clear dates on form
        ClearDatesOnForm(Me)
        PopulateWarrantTypes()

        'handle persistence, if necessary
        Me.LoadPresets()
    End Sub

    ''' <summary>
    ''' Sets how mtxtSSN shows the SSN according to the first character of EMPMASK. A digit gives
    ''' how many leading digits become zeros: with mask "5" and SSN 123456789 the text is
    ''' "000006789", shown as "000-00-6789". "L" or "R" switch to a six-digit mask aligned left or
    ''' right, filled from CurrEmployee.ExtRef. With no mask or no record, the text is all zeros.
    ''' </summary>
    Private Sub SubstituteToControls()
        ' check how to display SSN on control
        If ((Me.EMPMASK IsNot Nothing) AndAlso (Me.EMPMASK.Length > 0) AndAlso (Not _sub Is Nothing)) Then
            If IsNumeric(Me.EMPMASK.Substring(0, 1)) Then ' policy: should be true unless someone was smart
                Dim maskLength As Integer = CInt(Me.EMPMASK.Substring(0, 1))
                Dim temp As String = ""
                Dim padding As String = "000000000"
                temp = _sub.Structure.DSUBT.StsuSubSsn.ToString.PadLeft(9, "0"c)
                ' A mask digit of 0 leaves the SSN unchanged, and 9 replaces every digit.
                temp = padding.Substring(0, maskLength) & temp.Substring(maskLength)
                Me.mtxtSSN.Mask = "000-00-0000"
                mtxtSSN.Text = temp.Substring(0, 3) & "-" & temp.Substring(3, 2) & "-" & temp.Substring(5)
            Else ' ie is L or R 
                If Me.EMPMASK.Substring(0, 1) = "L" Then ' left justified mask  
                    Me.mtxtSSN.Mask = "000000"
                    Me.mtxtSSN.TextAlign = HorizontalAlignment.Left
                ElseIf Me.EMPMASK.Substring(0, 1) = "R" Then ' right justified mask          
                    Me.mtxtSSN.Mask = "000000"
                    Me.mtxtSSN.TextAlign = HorizontalAlignment.Right
                End If
                ' This also runs for a first character that is neither L nor R, in which case the
                ' mask and alignment are left as they were.
                Me.mtxtSSN.Text = CurrEmployee.ExtRef
            End If
        Else
            Me.mtxtSSN.Text = "000-00-0000"
        End If
    End Sub

    ''' <summary>
    ''' Copies names, the SSN with its leading digits zeroed as in the other overload, and twelve
    ''' totals into text boxes. It does nothing when dsub is Nothing.
    ''' </summary>
    Private Sub SubstituteToControls(ByVal dsub As D_SUBSTITUTE)
        If Not (dsub Is Nothing) Then
            Me.qtxtFirst.Text = dsub.Structure.DSUBT.StsuFirstName
            Me.qtxtLast.Text = dsub.Structure.DSUBT.StsuLastName
            Me.qtxtMiddleInit.Text = dsub.Structure.DSUBT.StsuMidInit
            If Not (Me.EMPMASK Is Nothing) AndAlso (EMPMASK.Length > 0) Then
                Dim maskPos As Integer = CInt(EMPMASK.Substring(0, 1))
                Dim temp As String = dsub.Structure.DSUBT.StsuSubSsn.ToString.PadLeft(9, "0"c)
                Dim padding As String = "000000000".Substring(0, maskPos)
                temp = padding & temp.Substring(maskPos)
                ' Here the text has no dashes; the Load handler later sets mtxtSSN again through
                ' the overload without a parameter.
                mtxtSSN.Text = temp
            Else
                Me.mtxtSSN.Text = "000-00-0000"
            End If

            ' Each total goes through FormatDouble, so zero amounts show as empty boxes instead of
            ' "0.0".
            Me.qtxtTotalDays.Text = FormatDouble(dsub.Structure.DSUBT.StsuDayTotal, "##0.0")
            Me.qtxtPriorDays.Text = FormatDouble(dsub.Structure.DSUBT.StsuDayPrior, "##0.0")
            Me.qtxtCurrentDays.Text = FormatDouble(dsub.Structure.DSUBT.StsuDayCurr, "##0.0")

            Me.qtxtTotalPer.Text = FormatDouble(dsub.Structure.DSUBT.StsuPerTotal, "##0.0")
            Me.qtxtPriorPer.Text = FormatDouble(dsub.Structure.DSUBT.StsuPerPrior, "##0.0")
            Me.qtxtCurrentPer.Text = FormatDouble(dsub.Structure.DSUBT.StsuPerCurr, "##0.0")

            Me.qtxtTotalDaysLT.Text = FormatDouble(dsub.Structure.DSUBT.StsuDayTotalLt, "##0.0")
            Me.qtxtPriorDaysLT.Text = FormatDouble(dsub.Structure.DSUBT.StsuDayPriorLt, "##0.0")
            Me.qtxtCurrentDaysLT.Text = FormatDouble(dsub.Structure.DSUBT.StsuDayCurrLt, "##0.0")

            Me.qtxtTotalPerLT.Text = FormatDouble(dsub.Structure.DSUBT.StsuPerTotalLt, "##0.0")
            Me.qtxtPriorPerLT.Text = FormatDouble(dsub.Structure.DSUBT.StsuPerPriorLt, "##0.0")
            Me.qtxtCurrentPerLT.Text = FormatDouble(dsub.Structure.DSUBT.StsuPerCurrLt, "##0.0")


        End If
    End Sub

    ''' <summary>
    ''' Returns "" for exactly zero, so unused totals stay blank; other values use the given format,
    ''' for example 12.34 with "##0.0" gives "12.3" and -1.5 gives "-1.5".
    ''' </summary>
    Private Function FormatDouble(ByVal ddouble As Double, ByVal sFormat As String) As String
        Dim sOut As String
        If ddouble = 0 Then
            sOut = ""
        Else
            sOut = ddouble.ToString(sFormat)
        End If
        Return sOut
    End Function

    ''' <summary>
    ''' Reads the presets object held in CurrPresets; runs at startup and from the
    ''' RetrieveReportPreset toolbar item.
    ''' </summary>
    Private Sub LoadPresets()
        Dim presets As STTPresets.STT1XXPresets = CurrPresets
        If presets.RetainPresets Then
            With presets
            End With
        End If
        isZeroDate(presets.OADate)
    End Sub
    ''' <summary>
    ''' Called when the form closes while RetainPresets is set, and from the SaveReportPreset item.
    ''' </summary>
    Private Sub SavePresets()
        Dim presets As STTPresets.STT1XXPresets = CurrPresets

    End Sub
    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

    Private Sub PopulateWarrantTypes()
    End Sub

    ''' <summary>
    ''' Icons are fetched by name from the shared icon store; the grid output button and the print
    ''' grid menu item share one table icon.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbFindData.Image = TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap
        tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()

        tsbGridoutput.ToolTipText = "Grid Output - Shift + F11 "
        tsbGridoutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()

        tsmPrintGrid.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

    End Sub
#End Region

#Region "Overridden methods"
    Public Overrides Sub ClearForm()
    End Sub

    ''' <summary>
    ''' Both CloseForm overloads just close this form; the caller argument is not used.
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
    ''' Goes through SSManager, so it works only after PeformStartupChores has created the status
    ''' strip manager; KeyPress passes Nothing here.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        Me.SSManager.setStatusMessage(msg)
    End Sub

    'function collects data from the user, such as reading it from display controls
    Public Overrides Sub GetData()
    End Sub
    ''' <summary>
    ''' The parms argument is ignored; both overloads do the same thing.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor() As System.Drawing.Color

    ''' <summary>
    ''' Only after ValidateData succeeds does this show the report response text in the status strip
    ''' and return its IsOK flag; otherwise it returns False.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If ValidateData() Then
            Select Case _repOption
                Case Else
            End Select
            DisplayStatus(CurrReportRequestResponse.ToString())
            Return CurrReportRequestResponse.IsOK
        End If
        Return False
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return Me.SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub
    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Calls GetData first and then returns False for every report option, so SaveData takes its
    ''' False path.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()
        Select Case _repOption
            Case Else
        End Select
        Return False
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return Me.ValidateData()
    End Function

#End Region

#Region " Instance properties"
    ''' <summary>
    ''' Set by the opener before the form loads; both SubstituteToControls overloads read its first
    ''' character as a digit count or as "L" or "R".
    ''' </summary>
    Friend Property EMPMASK() As String
        Get
            Return _EMPMASK
        End Get
        Set(ByVal value As String)
            _EMPMASK = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the read-only reference taken from DefaultSTTPresets.STT1XX when the form was
    ''' created.
    ''' </summary>
    Friend ReadOnly Property CurrPresets() As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get
    End Property

#End Region

#Region "private properties"

    ''' <summary>
    ''' Read by the JobScript toolbar action and by SaveData; the JobScript action shows a message
    ''' box when it is Nothing.
    ''' </summary>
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
    Public ReadOnly Property SSManager() As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

#End Region

#Region " Private instance data"
    Private _caller As Object
    Private _currReportReqParms As STTRequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    Private _currOutStandingDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currWarrantType As String = Nothing
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    Private _repOption As ReportTitleOption

    ''' <summary>
    ''' Assigned once at construction and not replaced later, so LoadPresets, SavePresets and
    ''' ClearPresets all work on this one object.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = DefaultSTTPresets.STT1XX
    Public Property CurrReportReqParms() As STTRequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal value As STTRequestParms)
            _currReportReqParms = value
        End Set
    End Property

#End Region

#Region "Private data"
    ''' <summary>
    ''' Payroll cycle codes as keys and descriptions as values, kept sorted by key using default
    ''' string ordering; the two lookup functions below read it in both directions.
    ''' </summary>
    Private _slPayrollCycle As New SortedList(Of String, String)
    ''' <summary>
    ''' The same table is bound to qgrdAssnHistory, receives rows from the Add action, and is passed
    ''' to frmMain.GetAssnHistory for year searches.
    ''' </summary>
    Private _dtAbs As DataTable
    Private _EMPMASK As String
    Private _sub As D_SUBSTITUTE

#End Region

#Region "GUI events"
    ''' <summary>
    ''' Picks the action by looking for a substring in the item name, testing in a fixed order. For
    ''' example, "tsmPrintScreen" fails the Add, Delete, Status, JobScript, Retain and preset tests
    ''' and then matches "Print". Only tsmClose, tsmPrintScreen and tsbPrintScreen are wired to it.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As System.EventArgs) Handles tsmClose.Click, tsmPrintScreen.Click, tsbPrintScreen.Click
        If sender Is Nothing Then Return
        Dim oTsi As ToolStripItem = TryCast(sender, ToolStripItem)
        If oTsi Is Nothing Then Return
        Dim tsiName As String = oTsi.Name


        ' *****************************************
        '    Tool bar handling code 
        ' *****************************************

        If tsiName.Contains("Add") Then
            _dtAbs.Rows.Add()

        ElseIf tsiName.Contains("Delete") Then
            'delete current row
            If Not qgrdAssnHistory.SelectedRows Is Nothing AndAlso qgrdAssnHistory.SelectedRows.Count > 0 Then
                ' Removing a row from the bound grid also removes it from the bound view of
                ' _dtAbs.
                For Each row As DataGridViewRow In qgrdAssnHistory.SelectedRows
                    qgrdAssnHistory.Rows.Remove(row)
                Next
            End If

        Else
            If tsiName.Contains("Status") Then
                ShowStatus("Client server activity")
            ElseIf tsiName.Contains("JobScript") Then
                Dim js As ReportLauncher.ReportRequestResponse = CurrReportRequestResponse
                If js IsNot Nothing Then
                    frmJobScriptViewer.DisplayJobScript(Me, js.JobNumber, js.JobScriptInfo)
                Else
                    MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
                End If

            ElseIf tsiName.Contains("Retain") OrElse tsiName.Contains("ClearOnExit") Then
                ' ignore
            ElseIf tsiName.Contains("SaveReportPreset") Then
                SavePresets()
            ElseIf tsiName.Contains("RetrieveReportPreset") Then
                LoadPresets()

            ElseIf tsiName.Contains("Print") Then
                TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
            ElseIf tsiName.Contains("Undo") Then
                ClearForm()
            ElseIf tsiName.Contains("Reset") Then
                ClearForm()
            ElseIf tsiName.Contains("Close") Then
                CloseForm(Me)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps a menu item's Enabled in step with its toolbar button, by swapping the "tsb" prefix
    ''' for "tsm": "tsbPrintScreen" maps to "tsmPrintScreen". It looks in each top-level menu's
    ''' drop-down list.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As System.EventArgs) Handles tsbPrintScreen.EnabledChanged
        If sender Is Nothing Then Return
        Dim oTsb As ToolStripButton = CType(sender, ToolStripButton)
        Dim oTsm As ToolStripMenuItem
        Dim sTsmName As String = "tsm" & oTsb.Name.Substring(3)
        oTsm = Nothing
        For i As Integer = 0 To Me.MenuStrip1.Items.Count - 1
            Try
                ' A top-level item that is not a ToolStripMenuItem throws on the cast and is
                ' skipped; a drop-down list without that key gives Nothing, and nothing is
                ' changed.
                oTsm = DirectCast(DirectCast(Me.MenuStrip1.Items(i), ToolStripMenuItem).DropDownItems(sTsmName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try
            If Not oTsm Is Nothing Then
                oTsm.Enabled = oTsb.Enabled
            End If
        Next
    End Sub
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            'series of MouseEnter, then MouseLeave events when in the tool bar
            'assume that Enter is indiactive of mouse pointer but no events
            '   passed to the tool bar buttons, so set focus to get events
            Me.tsMain.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsmPrintGrid_Click(sender As Object, e As EventArgs) Handles tsmPrintGrid.Click
        qgrdAssnHistory.OutputGrid()
    End Sub

    Private Sub tsbGridoutput_Click(sender As Object, e As EventArgs) Handles tsbGridoutput.Click
        qgrdAssnHistory.OutputGrid()
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves presets on close only when the user chose to keep them.
    ''' </summary>
    Private Sub frmSTT012_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If
    End Sub
    Private Sub frmSTT012_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Me.DisplayStatus(Nothing)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs after the constructor, so names from CurrEmployee replace the ones copied from the
    ''' D_SUBSTITUTE record. Only the first letter of the middle name is shown, and an empty or
    ''' missing one leaves the box blank.
    ''' </summary>
    Private Sub frmSTT012_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowControls(_repOption)
        Me.qtxtFirst.Text = CurrEmployee.FName
        Me.qtxtLast.Text = CurrEmployee.LName
        If (Not CurrEmployee.MName Is Nothing) AndAlso CurrEmployee.MName.Length > 0 Then
            Me.qtxtMiddleInit.Text = CurrEmployee.MName.Substring(0, 1)
        Else
            Me.qtxtMiddleInit.Text = ""
        End If
        qtxtYear.Text = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear

        ' This overload sets the SSN display last, replacing the text the constructor set.
        SubstituteToControls()
        ' Focus goes to the year box so that pressing Enter starts a search right away.
        qtxtYear.Focus()
    End Sub

    ''' <summary>
    ''' Reverse lookup from description to code; the first matching entry in key order wins, and an
    ''' unknown description or an empty list gives Nothing.
    ''' </summary>
    Private Function GetPayrollCycleCode(ByVal sDesc As String) As String
        If (_slPayrollCycle.Count <> 0) AndAlso _slPayrollCycle.ContainsValue(sDesc) Then
            Return _slPayrollCycle.Keys(_slPayrollCycle.IndexOfValue(sDesc))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Direct lookup from code to description; gives Nothing for an unknown code or an empty list.
    ''' </summary>
    Private Function GetPayrollCycleDesc(ByVal sCode As String) As String
        If (_slPayrollCycle.Count <> 0) AndAlso _slPayrollCycle.ContainsKey(sCode) Then
            Return _slPayrollCycle.Item(sCode)
        Else
            Return Nothing
        End If

    End Function



    ''' <summary>
    ''' On each paint, every column's width is set from a template string measured in the grid font.
    ''' For example, column 5 is as wide as " XX ". Columns after the tenth get no template of their
    ''' own and reuse the last measured width.
    ''' </summary>
    Private Sub qgrdAssnHistory_Paint(sender As Object, e As PaintEventArgs) Handles qgrdAssnHistory.Paint
        Dim sizeTemplate As New System.Drawing.SizeF
        For iColumn As Integer = 0 To qgrdAssnHistory.Columns.Count - 1
            Select Case iColumn
                Case 0 'dtas
                    sizeTemplate = e.Graphics.MeasureString(" XX/XX/XXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 1 'yr-mo
                    sizeTemplate = e.Graphics.MeasureString(" XXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 2 'description
                    sizeTemplate = e.Graphics.MeasureString(" XXXXXXXXXXXXXXXXXXXXXXXXXXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 3 'dept
                    sizeTemplate = e.Graphics.MeasureString(" XXXXXXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 4 'class
                    sizeTemplate = e.Graphics.MeasureString(" XXXXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 5 'unit
                    sizeTemplate = e.Graphics.MeasureString(" XX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 6 'days amt
                    sizeTemplate = e.Graphics.MeasureString(" XXXXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 7 'days status
                    sizeTemplate = e.Graphics.MeasureString(" XXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 8 'percent amt 
                    sizeTemplate = e.Graphics.MeasureString(" XXXXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
                Case 9 'percent status
                    sizeTemplate = e.Graphics.MeasureString(" XXXX ", qgrdAssnHistory.DefaultCellStyle.Font)
            End Select
            qgrdAssnHistory.Columns(iColumn).Width = CInt(sizeTemplate.Width)
        Next
    End Sub

    ''' <summary>
    ''' Only Enter starts a search, and only when the year text has 2 or 4 characters: "24" goes
    ''' through GetCCYYfromYYString, while "2024" is used as typed.
    ''' </summary>
    Private Sub qtxtYear_KeyDown(sender As Object, e As KeyEventArgs) Handles qtxtYear.KeyDown
        If e.KeyCode = Keys.Enter Then
            If (qtxtYear.Text.Length <> 2) And (qtxtYear.Text.Length <> 4) Then
                Exit Sub
            Else
                Dim f As New frmMain
                Dim strYear As String
                If qtxtYear.Text.Length = 2 Then
                    strYear = GetCCYYfromYYString(qtxtYear.Text)
                Else
                    strYear = qtxtYear.Text
                End If
                If _sub Is Nothing OrElse _dtAbs Is Nothing Then Exit Sub
                ' A new frmMain is created just to call GetAssnHistory. The SSN is padded with '0'
                ' to 9 digits (12345 becomes "000012345") and the district number to 3.
                f.GetAssnHistory(_dtAbs, _sub.Structure.DSUBT.StsuSubSsn.ToString.PadLeft(9, "0"c), _sub.Structure.DSUBT.StsuSubDiNo.PadLeft(3, "0"c), strYear)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same year check and lookup as the Enter key in the year box, triggered by the find button or
    ''' the search menu item.
    ''' </summary>
    Private Sub tsmSearch_Click(sender As Object, e As EventArgs) Handles tsbFindData.Click, tsmSearch.Click
        If (qtxtYear.Text.Length <> 2) And (qtxtYear.Text.Length <> 4) Then
            Exit Sub
        Else
            Dim f As New frmMain
            Dim strYear As String
            If qtxtYear.Text.Length = 2 Then
                strYear = GetCCYYfromYYString(qtxtYear.Text)
            Else
                strYear = qtxtYear.Text
            End If

            If _sub Is Nothing OrElse _dtAbs Is Nothing Then Exit Sub
            f.GetAssnHistory(_dtAbs, _sub.Structure.DSUBT.StsuSubSsn.ToString.PadLeft(9, "0"c), _sub.Structure.DSUBT.StsuSubDiNo.PadLeft(3, "0"c), strYear)



        End If
    End Sub

#End Region

End Class
