' Startup half of a maintenance detail form. Each constructor stores the request and the values
' the caller passes in; the first two also look up the district record, keyed by district plus
' two-digit year, and turn the mode string into a form mode. All three end in PeformStartupChores,
' which sets up the toolbar icons, builds the status strip manager, restyles and clears the date
' pickers, then loads presets. setGridFormat applies common grid settings and rebuilds the columns
' of an already bound grid from its DataTable.
Imports System.Data.OleDb
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports TELTANORSystem.GUI.Controls.TELTANORAccountClass
Imports TELTANORSystem.Databases

Partial Public Class frmAuthMaintDetail
    Inherits VirtualMaintForm

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so each array holds 101 entries, indices 0 to 100.
    ''' </summary>
    Private arrayDisNo(100) As String
    Private arrayDisName(100) As String
    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False
    ''' <summary>
    ''' Starts at the date picker's ZERO_DATE sentinel rather than at Date.MinValue.
    ''' </summary>
    Private _currOutStandingDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    Private strCurrentType As String = ""
    Private strCurrentDistrict As String = ""
    ''' <summary>
    ''' Column objects are created once per form instance, covering sequence, lookup button,
    ''' account, percent, description, add and change audit date, time and ID, and a row-changed
    ''' marker.
    ''' </summary>
    Private _SequenceCol As New DataGridViewTextBoxColumn()
    Private _LookupCol As New DataGridViewButtonColumn()
    Private _AcctCol As New TELTANORAccountClassColumn()
    Private _PctCol As New TELTANORMoneyTextBoxColumn()
    Private _AcctDescCol As New DataGridViewTextBoxColumn()
    Private _AddAuditDateCol As New TELTANORDateTimePicker2Column()
    Private _AddAuditTimeCol As New TELTANORMaskedTextBoxColumn()
    Private _AddAuditIDCol As New DataGridViewTextBoxColumn()
    Private _ChangeAuditDateCol As New TELTANORDateTimePicker2Column()
    Private _ChangeAuditTimeCol As New TELTANORMaskedTextBoxColumn()
    Private _ChangeAuditIDCol As New DataGridViewTextBoxColumn()
    Private _RowChangedCol As New DataGridViewTextBoxColumn()
    Private dtJobStatus As New DataTable("dtJobStatus")
    Private dtStatus As New DataTable("dtStatus")
    Private dtDistricts As New DataTable("dtDistricts")
    Private dtRecordCommand As New DataTable("dtRecordCommand")
    Private dtAuthCodeDetails As New DataTable("dtAuthCodeDetails")
    Private internalAcctControl As New TELTANORSystem.GUI.Controls.TELTANORAccountClass()
    Private dblPercentRemaining As Double = 100
    Private _sortMode As MasterfileSortMode = MasterfileSortMode.ByCode

    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal mode As String, ByVal year As String, ByVal dist As String, ByVal row As DataRowView)
        MyBase.New(caller, Nothing, maintReq)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MaintReqParms = maintReq
        ' CType throws if the caller is not a frmAuthMaint, and the empty Catch swallows that, so
        ' _frmAuthMaint and booUpdateMaintForm keep their previous values. A caller of Nothing
        ' casts without error, so the flag still becomes True.
        Try
            _frmAuthMaint = CType(caller, frmAuthMaint)
            booUpdateMaintForm = True
        Catch ex As Exception
        End Try
        strYear = year
        strDist = dist
        CurrentRow = row
        ' Get district record for current district
        ' so we know what Person number to use.
        CurrentDistRecord = Nothing
        ' The Count check skips the lookup on an empty dictionary. A missing key leaves
        ' CurrentDistRecord as Nothing, so later code must allow for that.
        If _GLDSYSDistrictsDictionary.Count > 0 Then
            ' The key is the district text followed directly by the two-digit year, with no
            ' separator.
            Dim strKey As String = strDist.ToString & getTwoDigitYear(strYear)
            If _GLDSYSDistrictsDictionary.ContainsKey(strKey) Then
                CurrentDistRecord = _GLDSYSDistrictsDictionary(strKey)
            End If
        End If
        ' Only "0" and "2" are recognised, for query and change. Any other value, including an
        ' empty string, opens the form in add mode.
        Select Case mode
            Case "0"
                Me.Mode = DATA_FORM_MODE.QUERY_MODE
            Case "2"
                Me.Mode = DATA_FORM_MODE.CHANGE_RECORD_MODE
            Case Else
                Me.Mode = DATA_FORM_MODE.ADD_RECORD_MODE
        End Select

        ' Called last, once the year, district, row, district record and mode are all in place.
        PeformStartupChores()
    End Sub
    ''' <summary>
    ''' Same as the first constructor, but with no row and no cast of the caller. CurrentRow is set
    ''' to Nothing, and _frmAuthMaint and booUpdateMaintForm are left as they were.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal mode As String, ByVal year As String, ByVal dist As String)
        MyBase.New(caller, Nothing, maintReq)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MaintReqParms = maintReq
        strYear = year
        strDist = dist
        CurrentRow = Nothing

        ' Get district record for current district
        ' so we know what Person number to use.
        CurrentDistRecord = Nothing
        If _GLDSYSDistrictsDictionary.Count > 0 Then
            Dim strKey As String = strDist.ToString & getTwoDigitYear(strYear)
            If _GLDSYSDistrictsDictionary.ContainsKey(strKey) Then
                CurrentDistRecord = _GLDSYSDistrictsDictionary(strKey)
            End If
        End If
        Select Case mode
            Case "0"
                Me.Mode = DATA_FORM_MODE.QUERY_MODE
            Case "2"
                Me.Mode = DATA_FORM_MODE.CHANGE_RECORD_MODE
            Case Else
                Me.Mode = DATA_FORM_MODE.ADD_RECORD_MODE
        End Select

        PeformStartupChores()
    End Sub
    ''' <summary>
    ''' Uses the two-argument base constructor and stores only the title option. Year, district,
    ''' mode, CurrentRow and the district record are not set here.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal parms As STTRequestParms, ByVal [option] As ReportTitleOption)
        MyBase.New(caller, maintReq)
        ' This call is required by the designer.  
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.  
        _repOption = [option]

        PeformStartupChores()
    End Sub
    ''' <summary>
    ''' The With block sets editing and layout behaviour: rows can be resized and columns reordered,
    ''' but rows cannot be added or deleted through the grid, and a click selects the whole row.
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
        End With

        ' Only a grid that already has columns is rebuilt. CType throws if its DataSource is not a
        ' DataTable.
        If dGrid.Columns.Count <> 0 Then
            Dim dtColumns As DataTable = CType(dGrid.DataSource, DataTable)
            ' Detaching the source first lets the grid drop its bound columns before the loop adds
            ' replacements.
            dGrid.DataSource = Nothing
            For Each dr As DataColumn In dtColumns.Columns
                Dim ordinal As Integer = dr.Ordinal
                ' DateTime columns get a nullable calendar column whose NullValue is an empty
                ' string, so DBNull cells show blank rather than a default date.
                If dr.DataType Is Type.GetType("System.DateTime") Then
                    Dim _txtDateCol As New TELTANORNullableCalendarColumn()
                    _txtDateCol.DefaultCellStyle.NullValue = ""
                    _txtDateCol.Name = dr.ColumnName
                    dGrid.Columns.Add(_txtDateCol)
                Else
                    Dim _txtColumn As New DataGridViewTextBoxColumn()
                    _txtColumn.Name = dr.ColumnName
                    dGrid.Columns.Add(_txtColumn)
                End If
                ' Columns(dr.Ordinal) assumes each new column lands at the same index as its
                ' DataColumn's ordinal. That holds only if the grid has no columns left after
                ' detaching.
                dGrid.Columns(dr.Ordinal).DataPropertyName = dr.ColumnName
                dGrid.Columns(dr.Ordinal).HeaderText = dr.ColumnName
            Next
            ' Reattaching the table binds each rebuilt column through its DataPropertyName.
            dGrid.DataSource = dtColumns
        End If
    End Sub
#Region "Form Startup"

    Private Sub ShowControls(ByVal [option] As ReportTitleOption)


    End Sub


    ''' <summary>
    ''' The status strip manager has to be constructed before SetUpStatusStrips is called on it. The
    ''' date pickers are restyled before ClearDatesOnForm resets them.
    ''' </summary>
    Private Sub PeformStartupChores()
        SetupToolbarAndMenus()
        _SSManager = New TELTANORStatusStripManager(Me)
        ' Reformat date pick control
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.Standard)
        _SSManager.SetUpStatusStrips( _
            True, _
            True, _
            True, _
            False, _
            False, _
            False, _
            True, _
            True, _
            True, _
            TELTANORStatusStripMode.DoNotAllowUserToChangeMode, _
            DATA_FORM_MODE.AddMode)
        ClearDatesOnForm(Me)
        LoadPresets()
    End Sub

    ''' <summary>
    ''' Works on the CurrPresets property, not on the _currPresets field declared above.
    ''' </summary>
    Private Sub LoadPresets()

        Dim CurrPreset As STTPresets.STT1XXPresets = CurrPresets

        Dim blnRetainPresets = CurrPreset.RetainPresets

        modGlobal.isZeroDate(CurrPreset.OADate)

    End Sub

    Private Sub SavePresets()

        Dim CurrSTT1XXPresets As STTPresets.STT1XXPresets = CurrPresets

    End Sub

    Private Sub ClearPresets()

        ' Clears the preset object that CurrPresets returns.
        CurrPresets.ClearPreset()

    End Sub

    ''' <summary>
    ''' Each icon is fetched by name from the shared icon store and converted to a bitmap. The
    ''' tooltips carry the shortcut keys as text only; no keys are bound here.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Me.tsbSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsbSave.ToolTipText = "Save [F9]"

        Me.tsbSaveClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        Me.tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"

        Me.tsbPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        ' The report-preset menu item reuses the Save icon, and the four navigation menu items
        ' reuse the toolbar navigation icons.
        Me.tsmSaveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        Me.tsbAdd.ToolTipText = "Add Row [Ctrl + F5]"
        Me.tsbAdd.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap

        Me.tsbDelete.ToolTipText = "Delete Row [Ctrl + F6]"
        Me.tsbDelete.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        Me.tsmFirst.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        Me.tsmNext.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        Me.tsmPrevious.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        Me.tsmLast.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        Me.tsbFirst.ToolTipText = "First employee [Shift + F5]"
        Me.tsbFirst.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        Me.tsbNext.ToolTipText = "Next employee [F6]"
        Me.tsbNext.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        Me.tsbPrevious.ToolTipText = "Previous employee [F5]"
        Me.tsbPrevious.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        Me.tsbLast.ToolTipText = "Last employee [Shift + F6]"
        Me.tsbLast.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        Me.tsbGridOutput.ToolTipText = "Grid Output - Shift + F11 "
        Me.tsbGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

    End Sub

#End Region

#Region "Standard Routines"

    Public Overrides Sub ClearForm()

    End Sub

    ''' <summary>
    ''' Me.Close raises the normal closing events, so a FormClosing handler can still cancel the
    ''' close.
    ''' </summary>
    Public Overrides Sub CloseForm()

        Me.Close()

    End Sub


#End Region

End Class
