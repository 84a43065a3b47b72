Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' Request screen for the STT110-STT180 substitute reports. One form serves all eight; the
''' ReportTitleOption picks the inputs shown and the fields sent with the job request.
''' </summary>
Public Class frmSTT110
    Inherits VirtualReportForm

    ''' <summary>
    ''' Command, option and status handed to ReportLauncher.RequestReport by SaveData. All eight
    ''' report options submit with these same three values and differ only in the request text that
    ''' STTRequestParms builds.
    ''' </summary>
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

    ' Payroll cycle list: HRE/HRSTT/GENERAL 13/01/00, key district(3) + CCYY(4); each reply record is
    ' code(3) + description(30).
    Private Const CYCLE_CMD As String = "13"
    ''' <summary>
    ''' ProcessPayrollCycles uses this option, together with CYCLE_CMD, to recognise the cycle reply
    ''' among other socket traffic.
    ''' </summary>
    Private Const CYCLE_OPT As String = "01"
    ''' <summary>
    ''' The code width also drives validation and the cut of typed text. Code plus description gives
    ''' the 33-character chunk into which each reply record is split.
    ''' </summary>
    Private Const CYCLE_CODE_LEN As Integer = 3
    Private Const CYCLE_DESC_LEN As Integer = 30

#Region "Member Variables"
    ''' <summary>
    ''' PopulatePayrollCycles sets this to True before it sends the request and then waits while it
    ''' stays True. It becomes False again only when ProcessPayrollCycles or HandleTimeout runs.
    ''' </summary>
    Private _IsProcessing As Boolean = False
    ''' <summary>
    ''' GetData writes this from the screen, and SaveData sends it. ValidateData calls GetData only
    ''' after its checks pass.
    ''' </summary>
    Private _currReportReqParms As STTRequestParms
    ''' <summary>
    ''' SaveData sets this to the latest job response. The job-script button needs it to be
    ''' non-Nothing.
    ''' </summary>
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' This stays Nothing until PeformStartupChores creates it, which is why DisplayStatus tests it
    ''' first.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' Set once in the constructor. Every Select Case on this form branches on it to decide which
    ''' inputs and request fields apply.
    ''' </summary>
    Private _repOption As ReportTitleOption
    ''' <summary>
    ''' Read from STTPresets.DefaultSTTPresets.STT1XX when the form is created. LoadPresets and
    ''' SavePresets set its ID to this report's name before they parse into it or write it out.
    ''' </summary>
    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    ''' <summary>
    ''' Keys are cycle codes and values are descriptions, sorted by PayrollCycleComparer. The combo
    ''' items are added in this same order, so combo index n matches Keys(n).
    ''' GetSelectedPayrollCycleCode and SelectPayrollCycle both depend on that match.
    ''' </summary>
    Private _slPayrollCycle As New SortedList(Of String, String)(New PayrollCycleComparer)
#End Region

    ''' <summary>
    ''' Values are the option numbers modGlobal.GetReportTitle turns into report titles; the number
    ''' is also sent in the request.
    ''' </summary>
    Public Enum ReportTitleOption
        ''' <summary>
        ''' ToString sends CInt of the option, so each value from 1 to 8 takes a single character in
        ''' the request.
        ''' </summary>
        SUBSTITUTE_DAILY_RECORD = 1
        SCHOOL_BUSINESS = 2
        CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT = 3
        SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT = 4
        SUBSTITUTE_TEACHER_REPORT_BY_TEACHER = 5
        SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY = 6
        SUBSTITUTE_NAME_UPDATE = 7
        YEAR_END_ROLLOVER_SUBSTITUTE_LISTING = 8
    End Enum

#Region "Constructor"
    ''' <summary>
    ''' The option passed here fixes which report this form instance serves for its whole life.
    ''' </summary>
    Public Sub New(ByVal sender As Object, ByVal refNode As LinkNode, ByVal RReq As ReportRequest, ByVal [option] As ReportTitleOption)
        MyBase.New(sender, refNode, RReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This must be stored before the title is set and before PeformStartupChores runs, because
        ' both read it to pick the title and the visible inputs.
        _repOption = [option]
        ' The Shown event replaces this with the tree node's text when there is a node.
        Me.Text = GetReportTitle(CInt(_repOption))
        ' Startup builds the toolbar, then the status strip, the title label and the input
        ' visibility, and finally resets all inputs through ClearForm.
        PeformStartupChores()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' The preset object this form reads and writes. Its values belong to whichever report last set
    ''' its ID.
    ''' </summary>
    Friend ReadOnly Property CurrPresets() As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get
    End Property

    ''' <summary>
    ''' SaveData assigns the response that ReportLauncher.RequestReport returns. The click handler
    ''' reads it for the job number and the job script info.
    ''' </summary>
    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal Value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter is private, so only GetData replaces the parameters.
    ''' </summary>
    Public Property CurrReportReqParms() As STTRequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal Value As STTRequestParms)
            _currReportReqParms = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives other code access to the status strip. It returns Nothing before startup has run.
    ''' </summary>
    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    ''' <summary>
    ''' The report name (STT110...STT180); it is also the preset key.
    ''' </summary>
    Private ReadOnly Property PresetID() As String
        Get
            ' Without a report request or a report name there is no preset key, and both
            ' LoadPresets and SavePresets then do nothing. The name is upper-cased, so "stt140"
            ' and "STT140" reach the same setting.
            If CurrReportRequest Is Nothing OrElse CurrReportRequest.RepName Is Nothing Then Return Nothing
            Return CurrReportRequest.RepName.ToUpper
        End Get
    End Property
#End Region

#Region "Startup"
    ''' <summary>
    ''' ClearForm runs last so that the inputs start from their defaults once the status strip
    ''' exists.
    ''' </summary>
    Private Sub PeformStartupChores()
        SetupToolbarAndMenus()

        ' Must exist before anything calls DisplayStatus.
        _SSManager = New TELTANORStatusStripManager(Me)
        ' The status strip starts in progress mode for an add-mode form. The boolean arguments
        ' pass straight through to SetUpStatusStrips.
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.ProgressMode, DATA_FORM_MODE.ADD_MODE)

        ' The label always shows the title from the option number, even after the form's own
        ' caption has been replaced.
        lblReportTitle.Text = GetReportTitle(CInt(_repOption))
        ShowControls(_repOption)
        ' ClearForm also copies RetainPresets into the Retain menu item.
        ClearForm()
    End Sub

    ''' <summary>
    ''' Each toolbar button gets its icon by name and a tooltip that lists its key combination.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbSubmit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tsbSubmit.ToolTipText = "Submit [Ctrl + S]"
        tsbJobScript.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbJobScript.ToolTipText = "View job script [Ctrl + J]"
        tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save preset [Ctrl + A]"
        tsbRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tsbRetrieveReportPreset.ToolTipText = "Retrieve preset [Ctrl + T]"
        tsbUndo.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tsbUndo.ToolTipText = "Clear screen [Shift + F1]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbClose.ToolTipText = "Close [F12]"
    End Sub

    ''' <summary>
    ''' Row 1 holds the report's main input, row 2 its flag; inputs of other reports stay hidden.
    ''' </summary>
    Private Sub ShowControls(ByVal [option] As ReportTitleOption)
        ' Every flag starts as False, so an option that no case matches leaves all of the report
        ' inputs hidden.
        Dim showDate As Boolean = False, showMonthYear As Boolean = False, showYTD As Boolean = False
        Dim showCycle As Boolean = False, showSummary As Boolean = False, showAddFY As Boolean = False
        Dim showSubID As Boolean = False, showSSNMask As Boolean = False

        ' For example, SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY shows the cycle box and the summary
        ' check. SUBSTITUTE_NAME_UPDATE shows the ID box and the SSN mask check.
        Select Case [option]
            Case ReportTitleOption.SUBSTITUTE_DAILY_RECORD
                showDate = True
            Case ReportTitleOption.SCHOOL_BUSINESS
                showMonthYear = True
            Case ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT
                showMonthYear = True : showYTD = True
            Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER
                showCycle = True
            Case ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                showCycle = True : showSummary = True
            Case ReportTitleOption.YEAR_END_ROLLOVER_SUBSTITUTE_LISTING
                showAddFY = True : showSSNMask = True
            Case ReportTitleOption.SUBSTITUTE_NAME_UPDATE
                showSubID = True : showSSNMask = True
        End Select

        ' Each label is shown or hidden together with its input, so that no caption appears
        ' without its field.
        lblDate.Visible = showDate : dtpDate.Visible = showDate
        lblMonthYear.Visible = showMonthYear : mtxtMonthYear.Visible = showMonthYear
        chkYTD.Visible = showYTD
        lblPayrollCycle.Visible = showCycle : cboPayrollCycle.Visible = showCycle
        chkSummary.Visible = showSummary
        chkAddFiscalYear.Visible = showAddFY
        lblSubID.Visible = showSubID : mtxtSubID.Visible = showSubID
        chkSSNMask.Visible = showSSNMask
    End Sub

    ''' <summary>
    ''' Saved window settings are restored under the key "frmSTT110", with 520 and 260 passed as the
    ''' last two arguments.
    ''' </summary>
    Private Sub frmSTT110_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SaveCustomSettings.LoadFormSettings(Me, "frmSTT110", 520, 260)
        Select Case _repOption
            ' Only the three cycle-based reports fetch cycles. The fetch comes before LoadPresets
            ' so that SelectPayrollCycle can find a saved code in the filled list.
            Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER, ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                PopulatePayrollCycles()
        End Select
        ' Registers this report's preset and fills the inputs from it when one was saved.
        LoadPresets()
    End Sub

    ''' <summary>
    ''' Presets are written on close only while RetainPresets is on.
    ''' </summary>
    Private Sub frmSTT110_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If
        ' Window settings are skipped while the form is minimized, so the next open does not
        ' restore a minimized size.
        If WindowState <> FormWindowState.Minimized Then
            SaveCustomSettings.SaveFormSettings(Me, "frmSTT110")
        End If
    End Sub

    Private Sub frmSTT110_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Any key press clears the status message.
        DisplayStatus(Nothing)
    End Sub
#End Region

#Region "Presets"
    ''' <summary>
    ''' Presets are kept as XDS settings in section GENERAL under the report name, in the STT1XX
    ''' layout of STTPresets.
    ''' </summary>
    Private Sub LoadPresets()
        ' Without a report name there is no setting key to read or register.
        If String.IsNullOrEmpty(PresetID) Then Exit Sub
        With STTPresets.DefaultSTTPresets
            ' Registers the name with the presets dictionary the first time this report is opened.
            If Not .PresetsDictionary.ContainsKey(PresetID) Then .SetID(PresetID)
        End With
        ' The ID must point at this report before Parse, so the values are read under the right
        ' key.
        CurrPresets.ID = PresetID

        ' When nothing has been saved under this report's name, the inputs keep the defaults that
        ' ClearForm set.
        Dim saved As String = QSSXDSProxy.SettingValue("GENERAL", PresetID, "")
        If String.IsNullOrEmpty(saved) Then Exit Sub
        ' When parsing fails, the inputs are left as they were and only a status message is shown.
        Try
            CurrPresets.Parse(saved)
            PresetsToControls()
        Catch ex As Exception
            DisplayStatus("The saved preset could not be read.")
        End Try
    End Sub

    ''' <summary>
    ''' Writes only this report's key; the shared presets object holds one report's values at a
    ''' time.
    ''' </summary>
    Private Sub SavePresets()
        ' Without a report name there is no setting key to write under.
        If String.IsNullOrEmpty(PresetID) Then Exit Sub
        CurrPresets.ID = PresetID
        ' The screen values are copied into the preset object first, so ConvertToString writes the
        ' current inputs.
        ControlsToPresets()
        ' The setting is stored in section GENERAL under the report name, with the preset's
        ' description. UpdateSettings is called right after in the same step.
        QSSXDSProxy.AddSettingsUpdate("GENERAL", PresetID, CurrPresets.ConvertToString(), CurrPresets.Description, False)
        QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' Only the fields that belong to the current option are written. Fields of the other reports
    ''' keep whatever the preset object already held.
    ''' </summary>
    Private Sub ControlsToPresets()
        With CurrPresets
            .RetainPresets = tsmRetain.Checked
            Select Case _repOption
                Case ReportTitleOption.SUBSTITUTE_DAILY_RECORD
                    ' The date is stored as eight digits in yyyyMMdd form, the same format
                    ' PresetsToControls parses back.
                    .Date = dtpDate.Value.ToString("yyyyMMdd")
                Case ReportTitleOption.SCHOOL_BUSINESS, ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT
                    ' MonthYear is Nothing when the MM/YY box is not complete. The YTD check is
                    ' stored for both month-based reports, even though it is only shown for one of
                    ' them.
                    .MonthYear = GetMonthYear()
                    .YTD = chkYTD.Checked
                Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER, ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                    ' Stores the code of the list entry, or the first three characters typed when
                    ' no entry is chosen.
                    .PayrollCycle = GetSelectedPayrollCycleCode()
                    .Summary = chkSummary.Checked
                Case ReportTitleOption.YEAR_END_ROLLOVER_SUBSTITUTE_LISTING
                    .CreateSub = chkAddFiscalYear.Checked
                    ' The mask flag is stored as BooleanToHPYesNo's text and read back with
                    ' ToBoolean.
                    .SSNMask = BooleanToHPYesNo(chkSSNMask.Checked)
                Case ReportTitleOption.SUBSTITUTE_NAME_UPDATE
                    ' A blank ID still takes its nine places, so the mask flag keeps its offset in the preset.
                    .SubID = If(GetSubID(), Space(9))
                    .SSNMask = BooleanToHPYesNo(chkSSNMask.Checked)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Mirrors ControlsToPresets. Each stored text is trimmed before use, because the fixed-width
    ''' preset fields may carry padding.
    ''' </summary>
    Private Sub PresetsToControls()
        With CurrPresets
            tsmRetain.Checked = .RetainPresets
            Select Case _repOption
                Case ReportTitleOption.SUBSTITUTE_DAILY_RECORD
                    Dim d As Date
                    ' The date is applied only when the text parses exactly as yyyyMMdd. Otherwise
                    ' the date picker keeps its current value.
                    If Date.TryParseExact(Trim(.Date), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then dtpDate.Value = d
                Case ReportTitleOption.SCHOOL_BUSINESS, ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT
                    mtxtMonthYear.Text = Trim(.MonthYear)
                    chkYTD.Checked = .YTD
                Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER, ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                    ' A code that is not in the list is put into the box as typed text, which
                    ' GetSelectedPayrollCycleCode can still read back.
                    SelectPayrollCycle(Trim(.PayrollCycle))
                    chkSummary.Checked = .Summary
                Case ReportTitleOption.YEAR_END_ROLLOVER_SUBSTITUTE_LISTING
                    chkAddFiscalYear.Checked = .CreateSub
                    chkSSNMask.Checked = ToBoolean(Trim(.SSNMask))
                Case ReportTitleOption.SUBSTITUTE_NAME_UPDATE
                    ' A stored blank ID of nine spaces trims to an empty string and fails the
                    ' length test, so the box is cleared instead.
                    mtxtSubID.Text = If(Trim(.SubID).Length = 9, Trim(.SubID), "")
                    chkSSNMask.Checked = ToBoolean(Trim(.SSNMask))
            End Select
        End With
    End Sub
#End Region

#Region "Payroll cycles"
    ''' <summary>
    ''' Fills the payroll-cycle list for the user's district and year from the server.
    ''' </summary>
    Private Sub PopulatePayrollCycles()
        ' The list and the combo are cleared together so that their indexes keep matching.
        _slPayrollCycle.Clear()
        cboPayrollCycle.Items.Clear()

        ' Records are cached so that ProcessPayrollCycles can read the full reply from
        ' _SocketCallBack.Records. ResetRecords drops anything left from an earlier request.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()
        ' Both handlers are attached for this one request. Whichever of the two runs first
        ' detaches both.
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessPayrollCycles
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' The flag is raised before the send, so a quick reply cannot clear it before the wait
        ' loop starts.
        _IsProcessing = True

        Dim ti As New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' The key is the district fixed to three characters with '0' fill, followed by the full
        ' year from getFullYear.
        Dim key As String = CoreRoutines.GetFixedLengthString(TELTANORClass.UserDiNo, 3, "0"c, False) & getFullYear(TELTANORClass.UserYear)
        _MySocketProxy.SendCommand(ti, New ServerCommandInfo(ti, CYCLE_CMD, CYCLE_OPT, "00", "N", key))
        ' Load is held here until a reply or a timeout clears the flag. DoEvents keeps window
        ' messages and socket callbacks moving in the meantime.
        While _IsProcessing : Application.DoEvents() : End While

        ' Items are added in the list's sorted order, in the form "code - description".
        For Each kvp As KeyValuePair(Of String, String) In _slPayrollCycle
            cboPayrollCycle.Items.Add(kvp.Key & " - " & kvp.Value)
        Next
    End Sub

    Private Sub ProcessPayrollCycles(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Replies to other commands are ignored, and both handlers stay attached until the cycle
        ' reply arrives.
        If Not (MH.strCmd = CYCLE_CMD AndAlso MH.strOption = CYCLE_OPT) Then Exit Sub
        RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessPayrollCycles
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Try
            ' Only status "03" with cached records fills the list. Status "04" shows the server's
            ' text, and any other status adds nothing.
            If MH.strStatus = "03" AndAlso _SocketCallBack.Have_Records Then
                For Each rec As String In _SocketCallBack.Records
                    ' Each record may hold several 33-character entries. For example, a
                    ' 66-character record yields two cycles, each made of a 3-character code and a
                    ' trimmed description.
                    Dim parts As String() = SplitStringIntoFixedSizeStringArray(rec, CYCLE_CODE_LEN + CYCLE_DESC_LEN)
                    If parts Is Nothing Then Continue For
                    For Each item As String In parts
                        ' Entries shorter than a code are skipped.
                        If item Is Nothing OrElse item.Length < CYCLE_CODE_LEN Then Continue For
                        Dim code As String = item.Substring(0, CYCLE_CODE_LEN)
                        Dim desc As String = Trim(item.Substring(CYCLE_CODE_LEN))
                        ' Blank codes are dropped, and for a repeated code only the first
                        ' description is kept.
                        If Trim(code).Length > 0 AndAlso Not _slPayrollCycle.ContainsKey(code) Then _slPayrollCycle.Add(code, desc)
                    Next
                Next
            ElseIf MH.strStatus = "04" Then
                DisplayStatus(Trim(strInfo))
            End If
        Finally
            ' The flag is cleared in Finally, so the wait loop ends even if parsing throws.
            _IsProcessing = False
        End Try
    End Sub

    ''' <summary>
    ''' On timeout both handlers are detached, with any exception from removal ignored. The flag is
    ''' then cleared, which leaves the cycle list empty.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessPayrollCycles
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' The code of the chosen list entry, or the first three characters typed into the box.
    ''' </summary>
    Private Function GetSelectedPayrollCycleCode() As String
        ' A chosen entry maps to the key at the same index, because the combo was filled in key
        ' order.
        If cboPayrollCycle.SelectedIndex >= 0 AndAlso cboPayrollCycle.SelectedIndex < _slPayrollCycle.Count Then
            Return _slPayrollCycle.Keys(cboPayrollCycle.SelectedIndex)
        End If
        ' Typed text is upper-cased and cut to three characters. For example, "10w - weekly" gives
        ' "10W".
        Dim typed As String = Trim(cboPayrollCycle.Text).ToUpper
        If typed.Length > CYCLE_CODE_LEN Then typed = typed.Substring(0, CYCLE_CODE_LEN)
        Return typed
    End Function

    Private Sub SelectPayrollCycle(ByVal code As String)
        ' An empty code leaves the selection unchanged.
        If String.IsNullOrEmpty(code) Then Exit Sub
        Dim idx As Integer = _slPayrollCycle.IndexOfKey(code)
        If idx >= 0 Then
            cboPayrollCycle.SelectedIndex = idx
        Else
            cboPayrollCycle.Text = code
        End If
    End Sub

    ''' <summary>
    ''' Orders cycle codes by their two-digit number, then by the cycle letter ("09M" before "10W").
    ''' </summary>
    Private Class PayrollCycleComparer
        Implements IComparer(Of String)

        ''' <summary>
        ''' Codes are compared first by their two leading digits when both codes have digits there
        ''' and the numbers differ. For example, "09M" against "10W" compares 9 with 10. When the
        ''' numbers are equal, as in "10M" against "10W", or when either code is not numeric, the
        ''' ordinal comparison decides. It returns zero only for identical strings, so the
        ''' SortedList never treats two distinct codes as the same key.
        ''' </summary>
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            Dim xyr, yyr As Integer
            If x.Length >= 2 AndAlso y.Length >= 2 AndAlso Integer.TryParse(x.Substring(0, 2), xyr) AndAlso Integer.TryParse(y.Substring(0, 2), yyr) AndAlso xyr <> yyr Then
                Return xyr.CompareTo(yyr)
            End If
            Return String.CompareOrdinal(x, y)
        End Function
    End Class
#End Region

#Region "Input helpers"
    ''' <summary>
    ''' MMYY from the MM/YY box, or Nothing when it is not complete.
    ''' </summary>
    Private Function GetMonthYear() As String
        ' Mask literals, spaces and prompt underscores are removed. "12/34" becomes "1234", while
        ' a partly filled "3_/34" becomes "334" and fails the four-character test. Only the length
        ' is checked here; ValidateData checks the month.
        Dim digits As String = mtxtMonthYear.Text.Replace("/", "").Replace(" ", "").Replace("_", "")
        If digits.Length <> 4 Then Return Nothing
        Return digits
    End Function

    ''' <summary>
    ''' The nine digits of the substitute ID box, or Nothing when it is not complete.
    ''' </summary>
    Private Function GetSubID() As String
        ' Dashes, spaces and underscores are removed. "111-22-3333" becomes "111223333", and
        ' anything that does not come to exactly nine characters returns Nothing.
        Dim digits As String = mtxtSubID.Text.Replace("-", "").Replace(" ", "").Replace("_", "")
        If digits.Length <> 9 Then Return Nothing
        Return digits
    End Function
#End Region

#Region "IDataForm"
    ''' <summary>
    ''' Hidden inputs are reset as well, so switching options leaves no stale values. The SSN mask
    ''' defaults to checked.
    ''' </summary>
    Public Overrides Sub ClearForm()
        dtpDate.Value = Today
        mtxtMonthYear.Text = ""
        chkYTD.Checked = False
        ' The index is cleared first and the text after it, so that neither a selection nor typed
        ' text is left behind.
        cboPayrollCycle.SelectedIndex = -1
        cboPayrollCycle.Text = ""
        chkSummary.Checked = False
        chkAddFiscalYear.Checked = False
        mtxtSubID.Text = ""
        chkSSNMask.Checked = True
        tsmRetain.Checked = CurrPresets.RetainPresets
        DisplayStatus(Nothing)
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Messages are dropped while the status strip does not yet exist. Nothing clears the message.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        If SSManager IsNot Nothing Then SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Builds CurrReportReqParms from the screen for the user's district and year.
    ''' </summary>
    Public Overrides Sub GetData()
        ' Every request starts from the user's district and year and the picker's date. The site
        ' keeps the "0000" default.
        Dim parms As New STTRequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, dtpDate.Value, Nothing)
        With parms
            ' The option chooses both the title and the layout of the report fields in ToString.
            .ReportOption = _repOption
            Select Case _repOption
                Case ReportTitleOption.SUBSTITUTE_DAILY_RECORD
                    ' The constructor stored the full picker value. Here it is replaced by the
                    ' date part alone.
                    .Date = dtpDate.Value.Date
                Case ReportTitleOption.SCHOOL_BUSINESS
                    ' GetMonthYear can return Nothing when this runs without ValidateData first.
                    ' ToString then pads the field to its width.
                    .MonthYear = GetMonthYear()
                Case ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT
                    .MonthYear = GetMonthYear()
                    .YTD = BooleanToHPYesNo(chkYTD.Checked)
                Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER
                    .PayrollCycleCode = GetSelectedPayrollCycleCode()
                Case ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                    .PayrollCycleCode = GetSelectedPayrollCycleCode()
                    .SummaryFlag = BooleanToHPYesNo(chkSummary.Checked)
                Case ReportTitleOption.YEAR_END_ROLLOVER_SUBSTITUTE_LISTING
                    .AddFiscalYear = BooleanToHPYesNo(chkAddFiscalYear.Checked)
                    .SsnMask = BooleanToHPYesNo(chkSSNMask.Checked)
                Case ReportTitleOption.SUBSTITUTE_NAME_UPDATE
                    ' The substitute's nine-digit ID is sent in the SSN field.
                    .SSN = GetSubID()
                    .SsnMask = BooleanToHPYesNo(chkSSNMask.Checked)
            End Select
        End With
        CurrReportReqParms = parms
    End Sub

    ''' <summary>
    ''' The argument is ignored; the request is built from the screen.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    ''' <summary>
    ''' Checks the inputs of this report, then builds the request. The first failing input gets the
    ''' focus and its message.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        ' Only the month-based, cycle-based and name-update reports have checks. The other options
        ' always pass on to GetData.
        Select Case _repOption
            Case ReportTitleOption.SCHOOL_BUSINESS, ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT
                Dim monthYear As String = GetMonthYear()
                Dim mm As Integer
                ' The year digits are not range-checked, but the month must be 1 to 12. For
                ' example, "1334" gives a month of 13 and fails.
                If monthYear Is Nothing OrElse Not Integer.TryParse(monthYear.Substring(0, 2), mm) OrElse mm < 1 OrElse mm > 12 Then
                    DisplayStatus("Please enter a valid month and year (MM/YY).")
                    mtxtMonthYear.Focus()
                    Return False
                End If
            Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER, ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                Dim code As String = GetSelectedPayrollCycleCode()
                Dim n As Integer
                ' The code must be exactly three characters with two leading digits. "10W" passes,
                ' while "W10" and an empty box fail.
                If code.Length <> CYCLE_CODE_LEN OrElse Not Integer.TryParse(code.Substring(0, 2), n) Then
                    DisplayStatus("Please select a payroll cycle.")
                    cboPayrollCycle.Focus()
                    Return False
                End If
            Case ReportTitleOption.SUBSTITUTE_NAME_UPDATE
                If GetSubID() Is Nothing Then
                    DisplayStatus("Please enter the substitute's 9-digit ID.")
                    mtxtSubID.Focus()
                    Return False
                End If
        End Select
        ' The request is built only after every check has passed, so a failed check leaves
        ' CurrReportReqParms as it was.
        GetData()
        Return True
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

    ''' <summary>
    ''' Submits the report job (11/00/00) and shows the job number or the server's error.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        ' ValidateData also builds CurrReportReqParms, so SaveData sends the values checked just
        ' now.
        If Not ValidateData() Then Return False
        Me.Cursor = Cursors.WaitCursor
        DisplayStatus("Submitting " & GetReportTitle(CInt(_repOption)) & "..")
        Try
            ' Finally restores the cursor even when RequestReport throws. In that case the
            ' exception leaves this method before the status line is updated.
            CurrReportRequestResponse = ReportLauncher.RequestReport(_MySocketProxy, CurrReportReqParms, CMD, OPT, STATUS)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' The response text is shown whether or not the request succeeded, and IsOK becomes the
        ' result.
        DisplayStatus(CurrReportRequestResponse.ToString)
        Return CurrReportRequestResponse.IsOK
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function
#End Region

#Region "GUI events"
    ''' <summary>
    ''' Items are dispatched by a part of their name, as on the sibling screens.
    ''' </summary>
    Private Sub CentralClickHandler(ByVal sender As Object, ByVal e As EventArgs) Handles _
            tsbSubmit.Click, tsmSubmit.Click, tsbJobScript.Click, tsmJobScript.Click,
            tsbSaveReportPreset.Click, tsmSaveReportPreset.Click, tsbRetrieveReportPreset.Click, tsmRetrieveReportPreset.Click,
            tsmRetain.Click, tsbUndo.Click, tsmUndo.Click, tsbPrintScreen.Click, tsmPrintScreen.Click,
            tsmStatus.Click, tsbClose.Click, tsmClose.Click
        ' Senders that are not tool strip items are ignored. Branches test parts of the item name
        ' in order and the first match wins, so a new item whose name contains an earlier keyword
        ' would run that earlier branch.
        Dim tsi As ToolStripItem = TryCast(sender, ToolStripItem)
        If tsi Is Nothing Then Exit Sub
        Dim itemName As String = tsi.Name

        If itemName.Contains("Submit") Then
            SaveData()
        ElseIf itemName.Contains("JobScript") Then
            ' A job script can be viewed only after a submit has stored a response on this form.
            If CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If
        ElseIf itemName.Contains("SaveReportPreset") Then
            SavePresets()
            DisplayStatus("Preset saved.")
        ElseIf itemName.Contains("RetrieveReportPreset") Then
            ' Reading the preset back overwrites the current inputs only when a saved value
            ' exists.
            LoadPresets()
        ElseIf itemName.Contains("Retain") Then
            ' The Retain check only sets the flag here. FormClosing acts on it when the form
            ' closes.
            CurrPresets.RetainPresets = tsmRetain.Checked
        ElseIf itemName.Contains("Undo") Then
            ClearForm()
        ElseIf itemName.Contains("Print") Then
            TELTANORFormPrinter.PrintForm(Me, True, True)
        ElseIf itemName.Contains("Status") Then
            TELTANORGlobal.ShowStatus("Client server activity")
        ElseIf itemName.Contains("Close") Then
            ' Both Close items end in Me.Close, which raises FormClosing and its preset and window
            ' saving.
            CloseForm(Me)
        End If
    End Sub
#End Region

#Region "STTRequestParms Class"
    ''' <summary>
    ''' Job request text: district(3), CCYY(4), site(4), stream file(30), district(2), FY as stored,
    ''' option number, title(50), the report's own fields, then the reserved filler.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' Only the initial StringBuilder capacity.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        ''' <summary>
        ''' Leaves every field at its declared default.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Only district, year, date and site are set here. All the other fields keep their
        ''' defaults until GetData fills them.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            [Date] = osDate
            Me.SiteNumber = siteNumber
        End Sub

        ''' <summary>
        ''' Report fields after the title: STT110 date CCYYMMDD(8); STT120 MMYY(4); STT130 MMYY(4) +
        ''' YTD Y/N(1); STT140/STT150 payroll cycle(3); STT160 payroll cycle(3) + summary Y/N(1);
        ''' STT180 substitute ID(9) + SSN mask Y/N(1); STT170 add fiscal year Y/N(1) + SSN mask Y/N(1).
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            ' The header before the report fields is 94 characters plus the length of FY as
            ' stored. With the 3876-character filler, the exact total depends on FY and on the
            ' option's fields.
            Dim sb As New StringBuilder(SIZE)

            ' The district is written twice: here fixed to three characters, and again later fixed
            ' to two, both with '0' fill.
            sb.Append(CoreRoutines.GetFixedLengthString(Dist, 3, "0"c, False))
            ' getFullYear turns FY into the four-character CCYY part, while FY itself is appended
            ' later unchanged.
            sb.Append(getFullYear(FY))
            ' The site number is appended without padding, so it must already be four characters
            ' to keep the later offsets in place.
            sb.Append(SiteNumber)
            ' The stream file is fixed to 30 characters with space fill.
            sb.Append(CoreRoutines.GetFixedLengthString(StreamFile, 30, " "c, True))
            sb.Append(CoreRoutines.GetFixedLengthString(Dist, 2, "0"c, False))
            sb.Append(FY)
            ' The option is written as its number, a single digit for the eight defined options.
            sb.Append(CInt(ReportOption))
            ' The title is fixed to 50 characters with space fill, so the report fields always
            ' start right after it.
            sb.Append(CoreRoutines.GetFixedLengthString(GetReportTitle(CInt(ReportOption)), 50, " "c, True))

            Select Case ReportOption
                Case ReportTitleOption.SUBSTITUTE_DAILY_RECORD
                    ' With no date set, the default Date value gives "00010101".
                    sb.Append([Date].ToString("yyyyMMdd"))
                Case ReportTitleOption.SCHOOL_BUSINESS
                    ' PaddRight brings each report field to its fixed width, so the filler always
                    ' follows at a known offset.
                    sb.Append(PaddRight(MonthYear, 4, " "c))
                Case ReportTitleOption.CERTIFICATED_ABSENTEESISM_SUBSTITUTE_REPORT
                    sb.Append(PaddRight(MonthYear, 4, " "c))
                    sb.Append(PaddRight(YTD, 1, " "c))
                Case ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_ACCOUNT, ReportTitleOption.SUBSTITUTE_TEACHER_REPORT_BY_TEACHER
                    sb.Append(PaddRight(PayrollCycleCode, 3, " "c))
                Case ReportTitleOption.SUBSTITUTE_TEACHER_ACCOUNT_SUMMARY
                    sb.Append(PaddRight(PayrollCycleCode, 3, " "c))
                    sb.Append(PaddRight(SummaryFlag, 1, " "c))
                Case ReportTitleOption.SUBSTITUTE_NAME_UPDATE
                    ' The name-update report sends the ID first and the mask flag second. The
                    ' year-end listing sends its fiscal-year flag before the mask flag.
                    sb.Append(PaddRight(SSN, 9, " "c))
                    sb.Append(PaddRight(SsnMask, 1, " "c))
                Case ReportTitleOption.YEAR_END_ROLLOVER_SUBSTITUTE_LISTING
                    sb.Append(PaddRight(AddFiscalYear, 1, " "c))
                    sb.Append(PaddRight(SsnMask, 1, " "c))
            End Select

            ' The filler is appended after the report fields of every option.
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
        ''' <summary>
        ''' Friend, so only code in this assembly sets the option that drives the request layout.
        ''' </summary>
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
        Public Property SsnMask() As String
            Get
                Return _ssnMask
            End Get
            Set(ByVal value As String)
                _ssnMask = value
            End Set
        End Property
        ''' <summary>
        ''' The filler that ToString appends after the report fields.
        ''' </summary>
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
        ''' The four-zero default matches the site field's four-character width.
        ''' </summary>
        Private _siteNumber As String = "0000"
        ''' <summary>
        ''' This default stream file name is what ToString pads to 30 characters unless StreamFile
        ''' is set.
        ''' </summary>
        Private _streamFile As String = "STT100ST.!PJSCH.!PACT"
        Private _ReportOption As ReportTitleOption
        ''' <summary>
        ''' Nothing gives the default Date value, so the daily report depends on a date being set.
        ''' </summary>
        Private _Date As Date = Nothing
        ''' <summary>
        ''' Each blank default is exactly as wide as its field, so an unset value still keeps the
        ''' layout: four for MonthYear, three for the cycle code, nine for the SSN.
        ''' </summary>
        Private _MonthYear As String = "    "
        Private _YTD As String = "N"
        Private _PayrollCycleCode As String = "   "
        Private _SummaryFlag As String = "N"
        Private _AddFiscalYear As String = "N"
        Private _SSN As String = Space(9)
        Private _ssnMask As String = "N"
        ''' <summary>
        ''' A 3876-space filler is the default value of Rfu.
        ''' </summary>
        Private _rfu As String = Space(3876)
    End Class
#End Region

End Class
