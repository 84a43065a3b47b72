' Maintains the authorization code records for one district and year in a grid. The first
' constructor fetches the header table through the calling main form, binds it to the grid's
' designer columns, and then runs the shared toolbar and status strip setup. The Load handler
' restores the saved layout, fills the status and district lists, and makes the grid read-only in
' inspect mode or when the user lacks maintenance rights. Each cell edit marks its row in the
' RecordChanged column and sets _isDirty. SaveData runs DeleteRecords, AddRecords and SaveRecords
' in that order and stops at the first failure, while FormClosing offers to save when _isDirty is
' set.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.DataGridViewCellStyle

Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.SaveCustomSettings
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.Databases.PERPAY


Partial Public Class frmAuthMaint
    Inherits VirtualMaintForm

#Region " Constants/ Enums/ Data Members "


    ''' <summary>
    ''' Parallel arrays indexed together by PopulateDisNo: the district number and its display text.
    ''' Each holds 101 entries (indices 0 to 100), including the user's district if it has to be
    ''' appended.
    ''' </summary>
    Private arrayDisNo(100) As String
    Private arrayDisName(100) As String
    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False

    ''' <summary>
    ''' Starts at the date picker's zero date, which is the same marker the presets code tests with
    ''' isZeroDate.
    ''' </summary>
    Private _currOutStandingDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
    Private _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX

    Public strCurrentType As String = ""
    Public strCurrentDistrict As String = ""

#End Region

#Region " Properties "

    Public Property strDist() As String
        Get
            ' Pads the stored value to three digits: "7" becomes "007", while "1234" is returned
            ' unchanged. The setter stores the raw value.
            Return _strDist.PadLeft(3, "0"c)
        End Get
        Set(ByVal value As String)
            _strDist = value
        End Set
    End Property

    Public Property strYear() As String
        Get
            Return _strYear
        End Get
        Set(ByVal value As String)
            _strYear = value
        End Set
    End Property

    Friend ReadOnly Property CurrPresets() As STTPresets.STT1XXPresets
        Get
            Return _currPresets
        End Get
    End Property


#End Region

#Region " Constructors/ Init "

    ''' <summary>
    ''' formMode "InspectMode" opens the form read-only. Any other string, including an empty one,
    ''' opens it for editing.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal formMode As String, ByVal year As String, ByVal dist As String)
        MyBase.New(caller, Nothing, maintReq)

        InitializeComponent()

        MaintReqParms = maintReq
        ' AutoGenerateColumns is turned off before the data source is set, so only the designer
        ' columns appear and each shows the table column named in its DataPropertyName below.
        grdAuthorizationCodes.AutoGenerateColumns = False
        _frmmain = CType(maintReq.Caller, frmMain)
        _strYear = year
        _strDist = dist

        Select Case formMode
            Case "InspectMode"
                Mode = DATA_FORM_MODE.INSPECT_MODE
            Case Else
                Mode = DATA_FORM_MODE.EDIT_MODE
        End Select

        ' Only the district (padded to three digits) and the year are passed as criteria; the
        ' remaining seven filters are empty strings. Year and district are kept raw in _strYear
        ' and _strDist for the detail dialog and the Load handler.
        dtAuthCodeHeaders = _frmmain.GetAuthorizationHeaders(dist.PadLeft(3, "0"c), year, "", "", "", "", "", "", "")
        grdAuthorizationCodes.DataSource = dtAuthCodeHeaders

        colACCode.DataPropertyName = "AuthCode"
        colACEmpID.DataPropertyName = "EmpID"
        colACEmpName.DataPropertyName = "EmpName"
        colACExpDate.DataPropertyName = "ExpDate"
        colACExpTime.DataPropertyName = "ExpTime"
        colACLocation.DataPropertyName = "Location"
        colACReasonCode.DataPropertyName = "ReasonCode"
        colACStartDate.DataPropertyName = "StartDate"
        colACStartTime.DataPropertyName = "StartTime"
        colACStatus.DataPropertyName = "Status"
        colACAddAuditID.DataPropertyName = "AuditAddID"
        colACAuditDate.DataPropertyName = "AuditAddDate"
        colACAddAuditTime.DataPropertyName = "AuditAddTime"
        colACDelAuditDate.DataPropertyName = "AuditDelDate"
        colACDelAuditID.DataPropertyName = "AuditDelID"
        colACDelAuditTime.DataPropertyName = "AuditDelTime"
        colACRecordChanged.DataPropertyName = "RecordChanged"
        colACCheckBox.DataPropertyName = "CheckBox"

        PeformStartupChores()

    End Sub

    ''' <summary>
    ''' This overload sets only the report option. It loads no grid data and leaves year, district
    ''' and Mode unset.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal maintReq As MaintRequest, ByVal parms As STTRequestParms, ByVal [option] As ReportTitleOption)
        MyBase.New(caller, maintReq)

        InitializeComponent()

        _repOption = [option]

        PeformStartupChores()

    End Sub

    Private Sub ShowControls(ByVal [option] As ReportTitleOption)

    End Sub



#End Region

#Region " Private Class Functions "

    ''' <summary>
    ''' The status strip manager must exist before anything calls DisplayStatus, because
    ''' DisplayStatus forwards straight to it.
    ''' </summary>
    Private Sub PeformStartupChores()

        SetupToolbarAndMenus()

        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.DropDown)
        _SSManager.SetUpStatusStrips(True, True, True, False, _
                                    False, False, True, True, True, TELTANORStatusStripMode.MaintenanceMode, DATA_FORM_MODE.EDIT_MODE)


        ClearDatesOnForm(Me)
        PopulateWarrantTypes()
        LoadPresets()


    End Sub

    ''' <summary>
    ''' Reads from the STT1XX preset object that _currPresets was given at construction. Any
    ''' retained values would be applied here before the form shows.
    ''' </summary>
    Private Sub LoadPresets()

        With CurrPresets

            If .RetainPresets Then

            End If


            If isZeroDate(.OADate) Then

            End If

        End With

    End Sub

    Private Sub SavePresets()
        With CurrPresets
        End With
    End Sub

    Private Sub ClearPresets()

        ' Clears the preset object that CurrPresets returns, which is the same object LoadPresets
        ' reads and SavePresets writes.
        CurrPresets.ClearPreset()

    End Sub

    Private Sub PopulateWarrantTypes()

    End Sub

    Private Sub SetupToolbarAndMenus()

        ' The search button and search menu item share an icon. Save and Save Report Preset share
        ' an icon, as do the print screen button and menu item.
        tsbFindData.Image = GetTELTANORIcon("icoSEARCH224").ToBitmap()
        tsmSearch.Image = GetTELTANORIcon("icoSEARCH224").ToBitmap()

        tsbSave.Image = GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsbSave.ToolTipText = "Save [F9]"

        tsbSaveClose.Image = GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"

        tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmSaveReportPreset.Image = GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()


        tsbAdd.ToolTipText = "Add Row [Ctrl + F5]"
        tsbAdd.Image = GetTELTANORIcon("icoCREATE24").ToBitmap()

        tsbDelete.ToolTipText = "Delete Row [Ctrl + F6]"
        tsbDelete.Image = GetTELTANORIcon("icoDELETE24").ToBitmap()

    End Sub


#End Region

#Region " MaintenanceForm Overrides "

    Public Overrides Sub ClearForm()

    End Sub
    Public Overloads Overrides Sub CloseForm()

        ' Close raises FormClosing, so both overloads still go through the unsaved-changes prompt
        ' and the settings save.
        Me.Close()

    End Sub
    Public Overloads Overrides Sub CloseForm(ByVal caller As Object)

        Me.Close()

    End Sub
    Public Overloads Overrides Function DeleteData() As Boolean

    End Function

    Public Overloads Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function
    Public Overrides Sub DisplayData()

    End Sub
    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub
    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As DATA_FORM_MODE)

    End Sub

    Public Overrides Sub DisplayStatus(ByVal msg As String)
        ' Passing Nothing clears the message, which the KeyPress handler relies on.
        SSManager.setStatusMessage(msg)
    End Sub

    Public Overloads Overrides Sub GetData()

    End Sub

    Public Overloads Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub
    Public Overrides Property HatchColor() As Drawing.Color
        Get

        End Get
        Set(ByVal value As Drawing.Color)

        End Set
    End Property


    Public Overloads Overrides Function SaveData() As Boolean

        ' Re-entry is blocked while booBtnProcessing is set. If a save is already running or a
        ' child control fails validation, the function ends without a Return and yields False.
        If Not booBtnProcessing AndAlso ValidateChildren() Then

            ' AcceptChanges commits every pending row edit and resets row states to Unchanged,
            ' removing rows marked deleted. From here on, only the RecordChanged column values set
            ' by the CellValueChanged handler still tell which rows were edited.
            dtAuthCodeHeaders.AcceptChanges()

            If ValidateData() Then
                Cursor = Cursors.WaitCursor
                booBtnProcessing = True
                ' _isSaved and _UpdateFailed are reset here so that the steps below alone decide
                ' the outcome. FormClosing reads _isSaved afterwards to decide whether to let the
                ' form close.
                _isSaved = False
                _UpdateFailed = False

                ' Deletes run first, then adds, then updates. After each step _UpdateFailed is
                ' checked, and the save stops with the cursor and processing flag restored,
                ' leaving _isDirty set.
                DeleteRecords()
                If _UpdateFailed = True Then
                    Cursor = Cursors.Default
                    booBtnProcessing = False
                    Return False
                End If


                If Not AddRecords(dtAuthCodeHeaders) Then
                    Cursor = Cursors.Default
                    booBtnProcessing = False
                    Return False
                End If
                If _UpdateFailed = True Then
                    Cursor = Cursors.Default
                    booBtnProcessing = False
                    Return False
                End If



                If Not SaveRecords(dtAuthCodeHeaders) Then
                    Cursor = Cursors.Default
                    booBtnProcessing = False
                    Return False
                End If

                If _UpdateFailed = True Then
                    Cursor = Cursors.Default
                    booBtnProcessing = False
                    Return False
                End If

                ' The completion message appears only if a step set _isSaved. _isDirty is cleared
                ' on any path that reaches the end, even when nothing was saved.
                If _isSaved Then
                    DisplayStatus("Update Complete")
                End If
                _isDirty = False
                Cursor = Cursors.Default
                booBtnProcessing = False
                Return True
            End If
        End If

    End Function


    ''' <summary>
    ''' Stops at the first row with a blank AuthCode and reports it in the status strip. A database
    ''' null also fails, because DBNull converts to an empty string. An empty array passes.
    ''' </summary>
    Private Function ValidateRows(ByVal rows As DataRow()) As Boolean

        For Each _row As DataRow In rows
            If _row("AuthCode") Is Nothing OrElse Trim(_row("AuthCode").ToString()) = "" Then
                DisplayStatus("Auth Code is required.")
                Return False
            End If


        Next

        Return True
    End Function

    Public Overloads Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function
    Public Overrides Sub SetFormMode()

    End Sub
    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub


    ''' <summary>
    ''' Returns True whatever the grid holds, so SaveData's validation gate depends on
    ''' ValidateChildren.
    ''' </summary>
    Public Overloads Overrides Function ValidateData() As Boolean

        Dim iRow As Integer
        For iRow = 0 To grdAuthorizationCodes.RowCount - 1

        Next

        Return True

    End Function
    Public Overloads Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function



#End Region

#Region " Properties "

    Friend Property EMPMASK() As String
        Get
            Return _EMPMASK
        End Get
        Set(ByVal value As String)
            _EMPMASK = value
        End Set
    End Property

    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    ''' <summary>
    ''' The setters of this and the following properties are private, so only this form can change
    ''' them.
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

#Region " Menu and Toolbar Handlers "

    ''' <summary>
    ''' Hovering over the toolbar gives it focus. Any exception from Focus is discarded.
    ''' </summary>
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception
            'eat the exception
        End Try
    End Sub

#End Region

#Region " Event Handlers "


    Private Sub frmSTT020_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        ' Cancel keeps the form open. Yes keeps it open unless the save set _isSaved. No closes
        ' the form and discards the changes.
        If _isDirty Then

            Dim result As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", _
                                                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf result = Windows.Forms.DialogResult.Yes Then
                ' If SaveData returns early because a save is already in progress, _isSaved keeps
                ' its previous value and that value decides whether the form closes.
                SaveData()
                If _isSaved = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

        End If

        ' Presets and the window and grid layout are saved on every close that is not cancelled,
        ' including when the user chose not to save data.
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If

        SaveSettings()

    End Sub


    Private Sub LoadFormDimensions()

        ' 927 by 691 is the size used when no saved setting exists. The grid layout is restored
        ' under the same "frmAuthMaint" key that SaveSettings writes.
        LoadFormSettings(Me, "frmAuthMaint", 927, 691)
        LoadGridSettings(grdAuthorizationCodes, True, True, True, "frmAuthMaint")

        ValidateFormSizing(Me, 635, 369, 0, 0, -1, -1, -1, -1)

    End Sub

    Private Sub SaveSettings()

        ' Skipped while minimized, so a minimized window's size and position are never stored as
        ' the layout to restore.
        If Me.WindowState <> FormWindowState.Minimized Then

            SaveFormSettings(Me, "frmAuthMaint")
            SaveGridSettings(grdAuthorizationCodes, True, True, True, "frmAuthMaint")

        End If

    End Sub


    Private Sub frmSTT020_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try
            ' Any key press on the form clears the status message. Exceptions from the status
            ' strip are ignored.
            DisplayStatus(Nothing)
        Catch ex As Exception
        End Try


    End Sub

    Private Sub frmAuthMaint_Load(sender As Object, e As EventArgs) Handles Me.Load

        LoadFormDimensions()

        ' The status tables must be bound before the grid's status column displays descriptions,
        ' and the district table before the district is selected below.
        LoadHardCodedDropdowns()

        PopulateDisNo()

        qtxtYear.Text = getFullYear(_strYear)

        ' This overrides the UserDiNo selection made in PopulateDisNo. It uses the raw _strDist
        ' rather than the padded strDist, so "7" matches only a district whose number string is
        ' exactly "7".
        qcmbDistrict.SelectedValue = _strDist
        ' Or evaluates both sides. Either inspect mode or missing maintenance rights disables
        ' every editing, status-change and save control.
        If (Mode = DATA_FORM_MODE.INSPECT_MODE Or Not UserSecurityManager.USERSEC_SCS500.AllowMaintenance) Then
            grdAuthorizationCodes.Editable = False
            btnChangeAll.Enabled = False
            btnChangeSelected.Enabled = False
            btnUnselect.Enabled = False
            qcmbStatusChange.Enabled = False
            tsbDelete.Enabled = False
            tsmDelete.Enabled = False
            tsbAdd.Enabled = False
            tsmAdd.Enabled = False
            tsmSaveClose.Enabled = False
            tsbSaveClose.Enabled = False
            tsbSave.Enabled = False
            tsmSaveReportPreset.Enabled = False


        End If


        Dim i As Integer
        ' Column 1 is chosen by position, so reordering the designer columns changes which column
        ' is locked.
        For i = 0 To grdAuthorizationCodes.RowCount - 1
            'don't let them change the Auth Code
            grdAuthorizationCodes(1, i).ReadOnly = True
        Next


        ShowControls(_repOption)

        booFormLoaded = True

        ' Cleared last so the form opens clean, whatever was set while loading.
        _isDirty = False

    End Sub


    Private Sub PopulateDisNo()

        ' Clear removes rows only; the two columns are then added to the table.
        With dtDistricts
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")

        End With

        Dim drNewRow As DataRow
        Dim iDisCount As Integer = 0
        Dim fDINoFound As Boolean
        Dim strDINo As String
        Dim strDIName As String
        For Each de As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary

            strDINo = CType(de.Value, DISTRICT).No
            strDIName = CType(de.Value, DISTRICT).Name
            If strDINo = UserDiNo Then
                fDINoFound = True
            End If
            ' Districts numbered zero or below are left out. CInt requires every district number
            ' to be numeric.
            If CInt(strDINo) > 0 Then
                arrayDisNo(iDisCount) = strDINo
                arrayDisName(iDisCount) = strDINo & " - " & strDIName
                iDisCount = iDisCount + 1
            End If

        Next
        ' If the user's own district is not in the dictionary, it is still offered, with a blank
        ' description, so the SelectedValue below can match it.
        If Not fDINoFound Then
            arrayDisNo(iDisCount) = UserDiNo
            arrayDisName(iDisCount) = " "
        End If
        ' Sorts both arrays together, keyed by the number strings. Unused Nothing slots sort first
        ' and are skipped below. The ordering is textual, so "10" sorts before "9" unless all
        ' numbers have the same width.
        Array.Sort(arrayDisNo, arrayDisName)
        For iDisCount = 0 To arrayDisNo.Length - 1
            If Not arrayDisNo(iDisCount) Is Nothing Then
                drNewRow = dtDistricts.NewRow()
                drNewRow("Value") = arrayDisNo(iDisCount)
                drNewRow("Description") = arrayDisName(iDisCount)

                dtDistricts.Rows.Add(drNewRow)
            End If
        Next

        qcmbDistrict.DataSource = dtDistricts
        qcmbDistrict.ValueMember = "Value"
        qcmbDistrict.DisplayMember = "Description"

        qcmbDistrict.SelectedValue = UserDiNo

    End Sub

    Private Function LoadHardCodedDropdowns() As String

        With dtJobStatus
            .Clear()
            .Columns.Add("Value")
            .Columns.Add("Description")

            Dim drNewRow As DataRow
            drNewRow = dtJobStatus.NewRow()
            drNewRow("Value") = "N"
            drNewRow("Description") = "Newly generated record. Available for use."
            dtJobStatus.Rows.Add(drNewRow)

            drNewRow = dtJobStatus.NewRow()
            drNewRow("Value") = "A"
            drNewRow("Description") = "Newly generated record.  Needs to be sent to SCS"
            dtJobStatus.Rows.Add(drNewRow)

            drNewRow = dtJobStatus.NewRow()
            drNewRow("Value") = "C"
            drNewRow("Description") = "Changed"
            dtJobStatus.Rows.Add(drNewRow)

            drNewRow = dtJobStatus.NewRow()
            drNewRow("Value") = "S"
            drNewRow("Description") = "Sent to SCS"
            dtJobStatus.Rows.Add(drNewRow)

            drNewRow = dtJobStatus.NewRow()
            drNewRow("Value") = "D"
            drNewRow("Description") = "To be deleted. Not yet sent to SCS"
            dtJobStatus.Rows.Add(drNewRow)

            drNewRow = dtJobStatus.NewRow()
            drNewRow("Value") = "X"
            drNewRow("Description") = "No longer in use; waiting to be deleted. 'Retired'"
            dtJobStatus.Rows.Add(drNewRow)



        End With
        ' The grid's status column shows the descriptions while storing the one-letter codes N, A,
        ' C, S, D and X.
        colACStatus.DataSource = dtJobStatus
        colACStatus.ValueMember = "Value"
        colACStatus.DisplayMember = "Description"

        ' Each combo gets its own copy of the table, so they do not share a binding position and
        ' changing one does not move the other. The added " " row gives both combos a blank entry,
        ' which starts selected.
        dtStatus = dtJobStatus.Copy()
        Dim nRow As DataRow
        nRow = dtStatus.NewRow()
        nRow("Value") = " "
        nRow("Description") = " "

        dtStatus.Rows.Add(nRow)

        qcmbStatus.DataSource = dtStatus
        qcmbStatus.ValueMember = "Value"
        qcmbStatus.DisplayMember = "Description"

        qcmbStatus.SelectedValue = " "

        dtChangeStatus = dtStatus.Copy()

        qcmbStatusChange.DataSource = dtChangeStatus
        qcmbStatusChange.ValueMember = "Value"
        qcmbStatusChange.DisplayMember = "Description"

        qcmbStatusChange.SelectedValue = " "

        ' Always returns an empty string; callers ignore the result.
        Return ""

    End Function

    Private Sub SubstituteToControls(ByVal dsub As D_SUBSTITUTE)

    End Sub


    Private Sub qgrdWeek_CellClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub
    Private Sub qgrdWeek_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs)

    End Sub

    Private Sub grdAuthorizationCodes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdAuthorizationCodes.CellDoubleClick
        ' Header clicks (row -1) and column 0 do not open the dialog. The row passed in is
        ' CurrentRow, not e.RowIndex. The detail form takes "0" (view only) or "2" (edit).
        ' ShowDialog blocks until the detail form closes.
        If (e.RowIndex <> -1 AndAlso e.ColumnIndex <> 0) Then
            Dim aADtl As New frmAuthMaintDetail(Me, Nothing, IIf(Mode = DATA_FORM_MODE.INSPECT_MODE, "0", "2").ToString, _strYear, _strDist, CType(grdAuthorizationCodes.CurrentRow.DataBoundItem, DataRowView))
            aADtl.ShowDialog()
        End If
    End Sub


    Private Sub qgrdWeek_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdAuthorizationCodes.CellValueChanged
        If e.RowIndex <> -1 Then
            ' Edits to RecordChanged itself are ignored, so the assignment below, which raises
            ' this event again, does not loop.
            If grdAuthorizationCodes.Columns(e.ColumnIndex).Name <> "colACRecordChanged" Then
                ' Rows flagged "Add" or "D" keep their flag, and editing them does not set
                ' _isDirty here. For example, editing EmpID on a row flagged "Add" leaves it as
                ' "Add", while the same edit on an unflagged row sets "Yes".
                If grdAuthorizationCodes("colACRecordChanged", e.RowIndex).Value.ToString <> "Add" And grdAuthorizationCodes("colACRecordChanged", e.RowIndex).Value.ToString <> "D" Then
                    grdAuthorizationCodes("colACRecordChanged", e.RowIndex).Value = "Yes"
                    _isDirty = True
                End If
            End If
        End If
    End Sub
    Private Sub qgrdWeek_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grdAuthorizationCodes.EditingControlShowing
        Dim editControl As Control = e.Control

        ' The grid reuses editing controls between cells. The numeric filter is therefore detached
        ' first, so it neither stacks up nor carries over into non-numeric columns, and is
        ' reattached only for EmpID.
        RemoveHandler editControl.KeyPress, AddressOf txtboxNumeric_KeyPress

        Select Case grdAuthorizationCodes.Columns(grdAuthorizationCodes.GetCurrentColumn()).Name
            Case colACStatus.Name
                With CType(editControl, DataGridViewComboBoxEditingControl)
                    ' The status combo completes what the user types from its own item
                    ' descriptions.
                    .AutoCompleteSource = AutoCompleteSource.ListItems
                    .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                End With

            Case colACEmpID.Name
                With CType(editControl, DataGridViewTextBoxEditingControl)
                    AddHandler .KeyPress, AddressOf txtboxNumeric_KeyPress
                End With

        End Select

    End Sub

    Private Sub txtboxDouble_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Every key outside the digits 0 to 9 is blocked first, and the checks that follow
        ' re-allow "." and backspace. With this order, "5" and "." pass while "a" is swallowed.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If

        If CStr(e.KeyChar) = "." Then
            e.Handled = False
        End If

        If Asc(e.KeyChar) = 8 Then   'This is a backspace and should always be allowed
            e.Handled = False
        End If

    End Sub

#End Region

End Class
