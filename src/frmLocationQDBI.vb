' A Windows form for inspecting, adding or changing one location. The mode string given to the
' constructor only picks the window title. Construction runs the startup routine, which sets
' toolbar icons, creates the status strip manager, styles date pickers and clears dates. The Load
' event then restores the saved size, fills the type, location and reference-location combo boxes,
' and, when a record string was passed, parses it and shows its number and use flag. Status
' messages go through the status strip manager, so anything that calls DisplayStatus depends on
' the startup routine having run first.
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY

Public Class frmLocationQDBI

#Region "attributes"

    'Attributes to support the Inspect XXX Database Form
    Const CMD As String = "11"
    Const OPT As String = "00"
    Const STATUS As String = "00"

    Private _IsSearching As Boolean = False
    Private _IsProcessing As Boolean = False
    Private _caller As Object
    Private _SSManager As TELTANORStatusStripManager

    Private ReadOnly _currPresets As STTPresets.STT1XXPresets = STTPresets.DefaultSTTPresets.STT1XX
    Private _CurrEmp As Employee
    Private _Mode As String
    Private _Record As String

    ''' <summary>
    ''' Filled only by LoadHardCodedDropdowns, which adds its two columns; adding them a second time
    ''' would throw, since a DataTable cannot have two columns with the same name.
    ''' </summary>
    Private dtType As New DataTable("dtType")
    ''' <summary>
    ''' Replaced in LoadHardCodedDropdowns by a copy of the shared locations table plus one blank
    ''' row.
    ''' </summary>
    Private dtRefLocation As New DataTable("dtRefLocation")
    ''' <summary>
    ''' Set by ShowRecord from the record string passed to the constructor.
    ''' </summary>
    Private LocationRecord As TELTANORSystem.Databases.PERPAY.LOCATION = Nothing
    Private LocationExtRecord As TELTANORSystem.Databases.PERPAY.M_LOCATION_EXT = Nothing

    ''' <summary>
    ''' Both constructors discard their arguments and keep no state.
    ''' </summary>
    Public Class STTRequestParms
        Implements IReportRequestParms

        Public Sub New()

        End Sub

        Public Sub New(dist As String, fy As String, osDate As Date, warrantType As String, Optional siteNumber As String = "0000")

        End Sub

        ''' <summary>
        ''' This is declared Overloads rather than Overrides, so the empty string comes back only
        ''' through the interface or a reference of this class; a call through an Object reference
        ''' reaches Object.ToString instead.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Return ""
        End Function

    End Class

#End Region

#Region "initialization"

    ''' <summary>
    ''' The mode is compared with enum member names as text (DFMChange.ToString gives "DFMChange"),
    ''' so any other string, including empty, gives the Inspect title; the record is only stored
    ''' here and is shown later by the Load handler.
    ''' </summary>
    Public Sub New(caller As Object, mode As String, Optional rec As String = "")
        MyBase.New(caller, Nothing, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _Mode = mode

        Select Case _Mode
            Case ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DFMChange.ToString
                Me.Text = "Change Location"
            Case ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DFMAdd.ToString
                Me.Text = "Add Location"
            Case Else
                Me.Text = "Inspect Location"
        End Select

        _Record = rec

        'Call the main startup routine (put code there to keep this section
        'short and neat).
        PeformStartupChores()

    End Sub

    ''' <summary>
    ''' This constructor leaves _Record empty, so the Load handler shows no record, and the title
    ''' stays as the designer set it.
    ''' </summary>
    Sub New(caller As Object, maintReq As MaintRequest, parms As STTRequestParms, mode As String)
        MyBase.New(caller, maintReq)

        InitializeComponent()

        _Mode = mode

        PeformStartupChores()

    End Sub

#End Region

#Region "init"

    ''' <summary>
    ''' When the grid already has columns, the data source is detached, and one column is appended
    ''' per DataTable column: a nullable calendar column for DateTime, a text column for String or
    ''' Double. Each column is then bound by ordinal, and the source is reattached.
    ''' </summary>
    Private Sub setGridFormat(ByRef dGrid As TELTANORGridNET)

        With dGrid

            'SET OVERALL PROPERTIES OF GRID

            .AllowAddNew = False  'Means this anyway, keeps the arrow from being added
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToOrderColumns = True ' (careful when doing this -- can mess with index values)
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = True
            .AllowUserToAddRows = False     'when possible, it causes the event AddingNewRow to be raised.
            .AllowUserToDeleteRows = False    'this ALSO causes the event AddingNewRow to be raised!
            .BackgroundColor = Me.BackColor
            .RowHeadersVisible = True
            .Editable = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' A nonzero column count is treated as True.
            If .Columns.Count Then

                Dim dt As DataTable

                ' Implicit conversion of the data source, so this expects the grid to be bound to
                ' a DataTable.
                dt = dGrid.DataSource
                dGrid.DataSource = Nothing

                For Each col As DataColumn In dt.Columns

                    Dim idx As Integer = col.Ordinal

                    If col.DataType Is Type.GetType("System.DateTime") Then
                        Dim gcd As New TELTANORNullableCalendarColumn
                        gcd.DefaultCellStyle.NullValue = ""
                        gcd.Name = col.ColumnName

                        dGrid.Columns.Add(gcd)

                    End If

                    If col.DataType Is Type.GetType("System.String") Or col.DataType Is Type.GetType("System.Double") Then

                        Dim dgtb As New DataGridViewTextBoxColumn
                        dgtb.Name = col.ColumnName

                        dGrid.Columns.Add(dgtb)

                    End If

                    ' Indexes by ordinal, so binding relies on grid column positions matching the
                    ' table's column positions.
                    dGrid.Columns.Item(col.Ordinal).DataPropertyName = col.ColumnName
                    dGrid.Columns.Item(col.Ordinal).HeaderText = col.ColumnName

                Next col

                dGrid.DataSource = dt

            End If

        End With


    End Sub

    ''' <summary>
    ''' The status strip manager is created before anything that can write a status message, and
    ''' dates are cleared after the date picker style is applied.
    ''' </summary>
    Private Sub PeformStartupChores()

        SetupToolbarAndMenus()

        'Set up the status strips
        _SSManager = New TELTANORStatusStripManager(Me)

        'This method call should be made only in the Maint form that
        'contains the date control; otherwise, it invokes dependency
        'injection into any form that inherits TELTANORNetBase.VirtualMaintForm.


        ChangeDatePickerStyle(Me, ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANORSlim)

        ' The strip is set up in change mode whatever _Mode holds.
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.MaintenanceStrip, ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DFMChange)

        ClearDatesOnForm(Me)

        PopulateWarrantTypes()

    End Sub

    Private Sub PopulateWarrantTypes()

    End Sub

    ''' <summary>
    ''' Icons are looked up by key; the tooltips advertise the keyboard shortcuts, and the matching
    ''' menu items reuse the save and print icons.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save [F9]"

        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"

        tsbDelete.ToolTipText = "Delete Row [Ctrl + F6]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
    End Sub

#End Region

#Region "virtuals"

    Public Overrides Sub ClearForm()

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which saves the form size and tells the main form.
    ''' </summary>
    Public Overrides Sub CloseForm() Handles tsmClose.Click

        Me.Close()

    End Sub

    Public Overloads Overrides Sub CloseForm(caller As Object)

        Me.Close()

    End Sub

    Public Overrides Function DeleteData() As Boolean

    End Function

    Public Overloads Overrides Function DeleteData(data As Object) As Boolean

    End Function

    Public Overrides Sub DisplayData()

    End Sub

    Public Overloads Overrides Sub DisplayData(data As Object)

    End Sub

    Public Overloads Overrides Sub DisplayData(data As Object, mode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    Public Overrides Sub GetData()

    End Sub

    Public Overloads Overrides Sub GetData(parms As Object)

        GetData()

    End Sub

    Public Overrides Function SaveData() As Boolean

    End Function

    Public Overloads Overrides Function SaveData(data As Object) As Boolean

        Return SaveData()

    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overloads Overrides Sub SetFormMode(mode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' The one rule enforced is that type "R" needs a reference location; the blank row added to
    ''' dtRefLocation yields "" as its value. For example, type R with the blank reference selected
    ''' shows the message, focuses that combo and returns False.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean

        'Call your normal validation code, reacting to problems (and displaying the appropriate error message)
        'If all is OK, then return True
        If qcmbType.SelectedValue.ToString = "R" AndAlso
        qcmbRefLocation.SelectedValue.ToString = "" Then
            DisplayStatus("Ref Location is required when Type is 'Referred STT Location'")
            Me.qcmbRefLocation.Focus()
            Return False
        End If
        Return True

    End Function

    Public Overloads Overrides Function ValidateData(data As Object) As Boolean

        Return ValidateData()

    End Function

#End Region

#Region "Form-specific"

    Public Overrides Property HatchColor() As System.Drawing.Color

    Public Overrides Sub DisplayStatus(msg As String)
        'Write the passed message to the screen.

        Me.SSManager.setStatusMessage(msg)

    End Sub

    Public Property Caller() As Object
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property

    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    ''' <summary>
    ''' AndAlso makes ValidateData run only after every child control has passed validation.
    ''' </summary>
    Private Sub tsbSaveReportPreset_Click(sender As Object, e As EventArgs) Handles tsbSaveReportPreset.Click, tsmSaveReportPreset.Click

        If Not (ValidateChildren AndAlso ValidateData()) Then
            Exit Sub
        End If

        Me.Enabled = False
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Maps a button to its menu twin by swapping the three-letter prefix, so tsbPrintScreen finds
    ''' tsmPrintScreen. Every top-level menu's drop-down is searched by that key.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles tsbSaveReportPreset.EnabledChanged, tsbPrintScreen.EnabledChanged
        'Force the corresponding menu option to follow.

        If sender Is Nothing Then

        Else
            Dim tsb As ToolStripButton = CType(sender, ToolStripButton)
            Dim k As String = "tsm" & tsb.Name.Substring(3)
            Dim tsm As ToolStripMenuItem = Nothing
            For i As Integer = 0 To Me.MenuStrip1.Items.Count - 1
                Try
                    ' Top-level items that are not menu items fail the cast and are skipped; a key
                    ' that is not found gives Nothing.
                    tsm = CType(CType(Me.MenuStrip1.Items(i), ToolStripMenuItem).DropDownItems.Item(k), ToolStripMenuItem)
                Catch ex As Exception
                    Continue For
                End Try
                If tsm Is Nothing Then

                Else
                    tsm.Enabled = tsb.Enabled
                End If

            Next

        End If
    End Sub


    ''' <summary>
    ''' Hovering gives the toolstrip focus; any failure to focus is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Settings are saved before the main form is notified with the "Node" key.
    ''' </summary>
    Private Sub frmSTT012_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        SaveSettings()
        'Call the message to the main form to let it know that 
        'a data form has closed.
        EntryPoint._mainForm.DataFormClosed("Node")

    End Sub

    Private Sub LoadFormDimensions()
        ' Restores saved settings under the form's key, with 708 by 301 as the default size, then
        ' has the sizing checked against that same size.
        SaveCustomSettings.LoadFormSettings(Me, "frmLocationQDBI", 708, 301)
        ' Now, make sure that the result from the TELTANORNetBase sizing is not lost...
        CoreRoutines.ValidateFormSizing(Me, 708, 301, 0, 0, -1, -1, -1, -1)
    End Sub

    Private Sub SaveSettings()
        'Save the dimensions for this form
        If Me.WindowState <> FormWindowState.Minimized Then
            SaveCustomSettings.SaveFormSettings(Me, "frmLocationQDBI")
        End If


    End Sub

    Private Sub frmSTT012_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        'used as part of pattern to clear the status bar after any user response.

        Try
            ' Passing Nothing clears the status message on any key press.
            DisplayStatus(Nothing)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Dropdowns must be filled before ShowRecord, because ShowRecord selects values in combos that
    ''' need their data sources bound.
    ''' </summary>
    Private Sub frmSTT012_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set the form dimensions, then fill the dropdowns.
        LoadFormDimensions()

        Me.LoadHardCodedDropdowns()

        If _Record <> "" Then
            ShowRecord()
        End If

    End Sub

    ''' <summary>
    ''' Five fixed types fill the type combo; the locations combo binds to the shared table by Code
    ''' and Description.
    ''' </summary>
    Private Sub LoadHardCodedDropdowns()
        Dim dt As DataTable = dtType

        dt.Columns.Add("Value")
        dt.Columns.Add("Description")

        Dim row As DataRow = dt.NewRow()
        row("Value") = "E"
        row("Description") = "Elementary School"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("Value") = "M"
        row("Description") = "Middle School"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("Value") = "H"
        row("Description") = "High School"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("Value") = "O"
        row("Description") = "Other School"
        dt.Rows.Add(row)

        row = dt.NewRow()
        row("Value") = "R"
        row("Description") = "Referred STT Location"
        dt.Rows.Add(row)

        With qcmbType
            .DataSource = dtType
            .DisplayMember = "Description"
            .ValueMember = "Value"
        End With

        With qcmbLocations
            .DataSource = modGlobal.dtLocations
            .DisplayMember = "Description"
            .ValueMember = "Code"

            Try
                ' A value that cannot be selected is ignored.
                If _Record <> "" Then .SelectedValue = _Record
            Catch ex As Exception

            End Try

        End With

        ' A copy is taken so the blank row is not added to the shared table; AcceptChanges marks
        ' the added row unchanged.
        dtRefLocation = modGlobal.dtLocations.Copy
        row = dtRefLocation.NewRow()
        row("Code") = ""
        row("Description") = ""
        dtRefLocation.Rows.Add(row)
        dtRefLocation.AcceptChanges()

        With qcmbRefLocation
            .DataSource = dtRefLocation
            .DisplayMember = "Description"
            .ValueMember = "Code"
        End With

    End Sub
    ''' <summary>
    ''' Parses the stored record using the server's data type, shows its number both as the selected
    ''' location and in the code box, and selects the type from its use flag; it always returns an
    ''' empty string.
    ''' </summary>
    Private Function ShowRecord() As String

        LocationRecord = LocationRecord.FromString(_Record, EntryPoint._MySocketProxy.ServerDataType)
        With LocationRecord

            qcmbLocations.SelectedValue = .No
            qtxtCode.Text = .No
            qcmbType.SelectedValue = .UseFlag

        End With

        Return ""
    End Function


#End Region


End Class
