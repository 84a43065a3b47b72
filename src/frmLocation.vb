#Region " Imports "

Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORArrayList
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.SaveCustomSettings
Imports TELTANORSystem.Databases.PERPAY
#End Region


Public Class frmLocation : Inherits VirtualMaintForm

    ' These three constants are for use in getting and accepting data via the Unity Socket Proxy
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

#Region " Global Form Variables "

    ' IsSearching flag
    Private _IsSearching As Boolean = False
    ' IsProcessing flag
    Private _IsProcessing As Boolean = False
    ' This is the variable that will indicate the identity of the form instanstiating this one
    Private _caller As Object
    ' A common StatusStriponManager
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager

#End Region

#Region " Class Variables "

    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    Private _CurrEmp As Employee
    Private _Mode As String
    Private _Record As String

#End Region

#Region " Define Form STT Request Parms Class "

    Public Class STTRequestParms : Implements IReportRequestParms

        Public Sub New()
        End Sub

        Public Sub New(dist As String, fy As String, osDate As Date,
                       warrantType As String, Optional siteNumber As String = "0000")
        End Sub
        ' This class is used as a hook to work with the proper Repction process
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            ' The request parameters are reported as an empty string.
            Return ""
        End Function
    End Class

#End Region

#Region " Properties "

    ' This property is used to get and set a refernece to the calling object instnce.  It is helpful in
    ' cleaning up references when the Garbage Collection is performed and it also allows for a parent
    ' form to do an unload of the form if the child form shuts down (actually, when this form shuts
    ' down it does an unload of itself and then the parent form has a ChildFormClosed function, wich
    ' the VB IDE writes the template code for it as it rolls the parent for at compile time.

    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property

    ' This property surfaces the form level SSManager

    Public ReadOnly Property SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

#End Region

#Region " Class Constructors "
    ' This constructor is called by the MaintenanceSelectionForm, and is instantiated for every other method
    ' wher ethe user has ta choice of which file to use or Add
    Public Sub New(caller As Object, maintReq As MaintRequest, mode As String, rec As String)
        MyBase.New(caller, Nothing, maintReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _Mode = mode
        ' The mode string is compared with the enum member names. Any other string, including
        ' Nothing, gives the inspect title.
        Select Case _Mode
            Case TELTANOREnumerations.DATA_FORM_MODE.CHANGE_MODE.ToString
                Me.Text = "Change Location"
            Case TELTANOREnumerations.DATA_FORM_MODE.ADD_MODE.ToString
                Me.Text = "Add Location"
            Case Else
                Me.Text = "Inspect Location"
        End Select
        _Record = rec

        ' This must follow InitializeComponent, because the startup chores set images and tooltips
        ' on the designer's toolbar and menu items.
        PeformStartupChores()

    End Sub

    ' This constructor is used when the Maintenance Form is called from the RealTime Reporting form,
    ' in that case, the proper table is dtermined by where the form was called from.
    Public Sub New(caller As Object, maintReq As MaintRequest, parms As STTRequestParms, mode As String)
        MyBase.New(caller, maintReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _Mode = mode
        PeformStartupChores()

    End Sub


#End Region

#Region " Class Variable Properties "
#End Region

#Region " Class Functions "

    Private dtType As New DataTable("dtType")
    Private dtState As New DataTable("dtState")

    ' Location master file record
    Private LocationRecord As New LOCATION

    ' This function will set up the Datagrid look and feel to TELTANOR standards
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
            ' The grid is rebuilt only when it already has columns. DataSource is detached while
            ' columns are added, then reattached so they bind by DataPropertyName.
            If .Columns.Count <> 0 Then
                Dim dTable As DataTable = dGrid.DataSource
                dGrid.DataSource = Nothing
                ' Set columns to pretty format once
                For Each dColumn As DataColumn In dTable.Columns
                    Dim index As Integer = dColumn.Ordinal
                    'Cast Column types
                    If dColumn.DataType Is System.Type.GetType("System.DateTime") Then
                        ' DateTime columns use a nullable calendar column. A null value shows as
                        ' an empty cell instead of a date.
                        Dim dDateCol As New TELTANORNullableCalendarColumn()
                        dDateCol.DefaultCellStyle.NullValue = ""
                        dDateCol.Name = dColumn.ColumnName
                        dGrid.Columns.Add(dDateCol)
                    End If
                    If dColumn.DataType Is System.Type.GetType("System.String") _
                       Or dColumn.DataType Is System.Type.GetType("System.Double") Then
                        Dim dDateCol As New DataGridViewTextBoxColumn()
                        dDateCol.Name = dColumn.ColumnName
                        dGrid.Columns.Add(dDateCol)
                    End If
                    'Set columns alignments, readonly or font format
                    dGrid.Columns(dColumn.Ordinal).DataPropertyName = dColumn.ColumnName
                    ' Columns are looked up by the table column's ordinal, so grid column order
                    ' must match the DataTable's column order.
                    dGrid.Columns(dColumn.Ordinal).HeaderText = dColumn.ColumnName
                Next dColumn
                dGrid.DataSource = dTable
            End If
        End With

    End Sub

    Private Sub PeformStartupChores()

        SetupToolbarAndMenus()

        ' The status strip manager is created here in the constructor, before Load, so
        ' DisplayStatus works from the first key press.
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
        'All of our form will be consistent with the Datepicker pattern selected by the user.
        modGlobal.ChangeDatePickerStyle(Me, TELTANOREnumerations.TELTANORDatePickerStyle.NotSpecified)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, False,
                                    True, True, True,
                                    TELTANOREnumerations.TELTANORStatusStripMode.msgNONE,
                                    TELTANOREnumerations.DATA_FORM_MODE.CHANGE_MODE)

        modGlobal.ClearDatesOnForm(Me)

        PopulateWarrantTypes()

    End Sub

    Private Sub PopulateWarrantTypes()

    End Sub

    Private Sub SetupToolbarAndMenus()
        'now set the image and tooltip text for the buttons
        tsbSaveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save [F9]"
        tsbSaveClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbAdd.ToolTipText = "Add Row [Ctrl + F5]"
        tsbAdd.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsbDelete.ToolTipText = "Delete Row [Ctrl + F6]"
        tsbDelete.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsbPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmSaveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbFindData.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap
        tsmSearch.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap


    End Sub
#End Region

#Region " Overriden Functions "

    ' This function will clear the form of all data entry fields and reset the dtABle bindings
    Public Overrides Sub ClearForm()

    End Sub

    ' This function will close the form
    Public Overrides Sub CloseForm() Handles tsmClose.Click
        Me.Close()
    End Sub

    ' This function will close the form out
    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    ' This function will remove the selected row from the database when a valid data row is received
    Public Overrides Function DeleteData() As Boolean

    End Function

    ' This function will remove the submitted row from the database when a valid data row is received
    Public Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function

    ' This function will populate the form with data from the database
    Public Overrides Sub DisplayData()

    End Sub

    ' This function will populate the form with data from the database
    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    ' This function will populate the form with data from the database
    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ' This function will display a status message in the form's status strip
    Public Overrides Sub DisplayStatus(ByVal msg As String)

        SSManager.setStatusMessage(msg)

    End Sub

    ' This function will retrieve data from the form and populate the dtABle or row that was received
    Public Overrides Sub GetData()

    End Sub

    ' This function will retrieve data from the form and populate the dtABle or row that was received
    Public Overloads Overrides Sub GetData(ByVal parms As Object)
        ' The argument is not used; this calls the parameterless overload.
        GetData()

    End Sub

    ' This tells our parent control what color should be used to paint the "hatch" portion of our form.
    ' We only use this when we have forms with heavy data elements and a need to visually indicate
    ' a large form is on top of another form.  The default color is NavAjo, but can be overrident with
    ' any System.Drawing.color value by the form developer

    Public Overrides Property HatchColor() As Color
        Get

        End Get
        Set(value As Color)

        End Set
    End Property


    ' This funciton will save the form data that is currently being shown on the screen.  If the form needs data, 
    ' it will call the GetData() function and use the Current STT Form Mapper data to populate the object.
    Public Overrides Function SaveData() As Boolean

    End Function

    ' This funciton will save the form data that is currently being shown on the screen.  If the form needs data, 
    ' it will call the GetData() function and use the Current STT Form Mapper data to populate the object.
    Public Overrides Function SaveData(ByVal data As Object) As Boolean

        ' The argument is not used; this calls the parameterless overload.
        Return SaveData()

    End Function

    ' This function will set the form's data entry mode to Change or Post Changes
    Public Overrides Sub SetFormMode()

    End Sub

    ' This function will set the form's data entry mode to Change or Post Changes
    Public Overrides Sub SetFormMode(ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ' This function will validate the data on the current row in the dtABle that is binded to the form.  If there is data the datarow
    ' is invalid, an errorprovider object will be instanciated, assigned to the invalid data, and bound to the control
    Public Overrides Function ValidateData() As Boolean

        GetData()
        Return True

    End Function

    ' This function will validate the submitted data row is valid.  ValidateData is used by the interace
    '  IDataManager and is not nessisarly populated into the current dtABle row that is bound to the form
    Public Overrides Function ValidateData(ByVal data As Object) As Boolean

        ' The argument is not used; this calls the parameterless overload, which also runs
        ' GetData.
        Return ValidateData()

    End Function
#End Region

#Region " Events "


    Private Sub tsbAdd_Click(sender As Object, e As EventArgs) _
        Handles tsbAdd.Click, tsmAdd.Click

        If Not booSearchPerformed Then Exit Sub


    End Sub


    Private Sub tsbSaveReportPreset_Click(sender As Object, e As EventArgs) _
        Handles tsbSaveReportPreset.Click, tsmSaveReportPreset.Click

        If Not booSearchPerformed Then Exit Sub


        ' ValidateChildren raises Validating on every child control, and the save stops if any
        ' handler cancels.
        If Not ValidateChildren() Then Exit Sub

        Enabled = False
        Enabled = True
    End Sub
    Private Sub CentralEnabledChangedHandler(sender As Object, _
                                             e As EventArgs) _
        Handles tsbSaveReportPreset.EnabledChanged, tsbPrintScreen.EnabledChanged
        If Not sender Is Nothing Then
            ' DirectCast throws unless the sender is a ToolStripButton, so only buttons may be
            ' added to this handler's Handles list.
            Dim cSender As ToolStripButton = DirectCast(sender, ToolStripButton)
            ' The menu item is found by name: the three-letter button prefix is replaced with
            ' "tsm", so "tsbPrintScreen" becomes "tsmPrintScreen". A button whose menu twin does
            ' not follow this naming is never mirrored.
            Dim MenuName As String = "tsm" & cSender.Name.Substring(3)
            Dim tsmEquivalent As ToolStripMenuItem = Nothing
            For cmenu As Integer = 0 To MenuStrip1.Items.Count - 1
                Try
                    ' The lookup is by key in each top-level menu's drop-down items. A top-level
                    ' item that is not a ToolStripMenuItem throws on the cast and is skipped. If
                    ' more than one menu holds the name, the last match wins.
                    tsmEquivalent = _
                    DirectCast(DirectCast(MenuStrip1.Items(cmenu), _
                    ToolStripMenuItem).DropDownItems(MenuName), _
                    ToolStripMenuItem)
                Catch ex As Exception
                    Continue For
                End Try
                If Not tsmEquivalent Is Nothing Then
                    tsmEquivalent.Enabled = cSender.Enabled
                End If
            Next
        End If
    End Sub
    ' Event routine that changes focus on the toolstrip control so mouse events can take place.
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) _
        Handles tsMain.MouseEnter

        Try
            Me.tsMain.Focus()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub frmSTT012_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Save the current form dimensions to the registry
        SaveSettings()

    End Sub


#Region " These functions handle the loading and saving of the userse screen settings "

    ' Loads the cached menu options for the user
    Private Sub LoadFormDimensions()
        LoadFormSettings(Me, "frmLocation", 927, 691)
        ValidateFormSizing(Me, 635, 369)
    End Sub

    ' This function will automate the persistance of screen dimensions if instructed to do so
    Private Sub SaveSettings()

        ' The size is not saved while minimized, so the next open does not restore a minimized
        ' window's dimensions.
        If WindowState <> FormWindowState.Minimized Then
            SaveFormSettings(Me, "frmLocation")
        End If

    End Sub

#End Region

    Private Sub frmSTT012_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Any key press clears the status message. Errors are swallowed so typing never fails
            ' because of the status strip.
            DisplayStatus(Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmSTT012_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call LoadFormDimensions()

        ' The lists must be bound before ShowRecord, because setting SelectedValue only finds a
        ' match in a combo that already has its DataSource and ValueMember.
        LoadHardCodedDropdowns()

        ' In Visual Basic, Nothing compares equal to "". So the constructor that never sets
        ' _Record also skips ShowRecord here.
        If _Record <> "" Then
            ShowRecord()
        End If
    End Sub

    Private Sub LoadHardCodedDropdowns()
        ' Columns are added on every call. A second call on the same form would throw because
        ' "Value" already exists, so this must run only once per instance.
        With dtType
            .Columns.Add("Value")
            .Columns.Add("Description")
            Dim dr As DataRow
            dr = .NewRow
            dr("Value") = "W"
            dr("Description") = "Work & Pay Locations"
            .Rows.Add(dr)
            dr = .NewRow
            dr("Value") = "P"
            dr("Description") = "Pay Only"
            .Rows.Add(dr)
        End With
        With qcmbType
            .DataSource = dtType
            .DisplayMember = "Description"
            .ValueMember = "Value"
        End With
        ' Populate Locations dropdowns
        With qcmbLocations
            .DataSource = dtLocations
            .DisplayMember = "Description"
            .ValueMember = "Code"
        End With
        ' Set State Percentage list
        With dtState
            .Columns.Add("Value")
            Dim dr As DataRow
            dr = .NewRow
            ' A blank first row lets the state be left empty, and a record whose State is blank
            ' still has a row to select.
            dr("Value") = ""
            .Rows.Add(dr)
            Dim countrystate As New M_COUNTRY_STATE
            For Each kvp As KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In _CountryStateDictionary
                ' Every dictionary value must be an M_COUNTRY_STATE, or DirectCast throws and the
                ' load stops.
                countrystate = DirectCast(kvp.Value, M_COUNTRY_STATE)
                ' Kind is trimmed before the compare, so padded values such as "ST " still count.
                ' Entries of any other kind are left out of the state list.
                If Trim(countrystate.Kind) = "ST" Then
                    dr = dtState.NewRow
                    dr("Value") = countrystate.Code
                    dtState.Rows.Add(dr)
                End If
            Next

        End With
        With qcmbState
            .DataSource = dtState
            .DisplayMember = "Value"
            .ValueMember = "Value"
        End With

    End Sub

    Private Function ShowRecord() As String
        ' Separate the _Record object into globals
        LocationRecord = LocationRecord.FromString(_Record, EntryPoint._MySocketProxy.ServerDataType)
        With LocationRecord
            ' The locations list is bound with Code as its ValueMember, so the record number must
            ' match a Code value to be selected.
            qcmbLocations.SelectedValue = .No
            qtxtCode.Text = .No
            ' The type list holds only "W" and "P", so UseFlag must be one of them to show a
            ' selection.
            qcmbType.SelectedValue = .UseFlag
            qtxtName.Text = .Name
            qtxtAbbr.Text = .NameAbbr
            qtxtStreet.Text = .Street
            qtxtCity.Text = .City
            qcmbState.SelectedValue = .State
            qtxtZip.Text = .ZipCode
            qtxtContact.Text = .Contact
            ' The area code and number are joined into one digit string for the mask "(999)
            ' 000-0000". The first three digits fill the parentheses. For example, "555" and
            ' 1234567 show as (555) 123-4567.
            qmskPhone.Text = .AreaCode & .PhoneNo.ToString
            qtxtExt.Text = .PhoneExt

        End With

        Return ""
    End Function

    Dim LocationExtRecord As New M_LOCATION_EXT
    ' Variable to track when a search has been initiated
    Dim booSearchPerformed As Boolean
#End Region

End Class
