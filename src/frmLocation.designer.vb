<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocation
    Inherits VirtualMaintForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocation))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbFindData = New System.Windows.Forms.ToolStripButton()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.qtxtContact = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.qtxtZip = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.qtxtCity = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.qtxtStreet = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.qtxtAbbr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.qtxtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSSNCaption = New System.Windows.Forms.Label()
        Me.qcmbComp5 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbComp4 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbComp3 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbComp2 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbComp1 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbState = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbLocations = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qmskPhone = New System.Windows.Forms.MaskedTextBox()
        Me.qtxtExt = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.GroupBox4.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.qcmbComp5)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.qcmbComp4)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.qcmbComp3)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.qcmbComp2)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.qcmbComp1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 329)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(540, 94)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Organization Levels"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(453, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 13)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "COMP5"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(351, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "COMP4"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(249, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "COMP3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(147, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "COMP2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(45, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "COMP1"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindData, Me.tsbAdd, Me.tsbDelete, Me.tsbSaveReportPreset, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(639, 31)
        Me.tsMain.TabIndex = 49
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbFindData
        '
        Me.tsbFindData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFindData.Image = CType(resources.GetObject("tsbFindData.Image"), System.Drawing.Image)
        Me.tsbFindData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFindData.Name = "tsbFindData"
        Me.tsbFindData.Size = New System.Drawing.Size(28, 28)
        Me.tsbFindData.Text = "Search [F3]"
        '
        'tsbAdd
        '
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdd.Image = CType(resources.GetObject("tsbAdd.Image"), System.Drawing.Image)
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(28, 28)
        Me.tsbAdd.Text = "ToolStripButton1"
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(28, 28)
        Me.tsbDelete.Text = "ToolStripButton1"
        '
        'tsbSaveReportPreset
        '
        Me.tsbSaveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveReportPreset.Image = CType(resources.GetObject("tsbSaveReportPreset.Image"), System.Drawing.Image)
        Me.tsbSaveReportPreset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveReportPreset.Name = "tsbSaveReportPreset"
        Me.tsbSaveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveReportPreset.Text = "ToolStripButton1"
        '
        'tsbSaveClose
        '
        Me.tsbSaveClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveClose.Image = CType(resources.GetObject("tsbSaveClose.Image"), System.Drawing.Image)
        Me.tsbSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveClose.Name = "tsbSaveClose"
        Me.tsbSaveClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveClose.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.Text = "ToolStripButton3"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(639, 24)
        Me.MenuStrip1.TabIndex = 48
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(128, 22)
        Me.tsmClose.Text = "C&lose"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.tsmAdd, Me.tsmDelete, Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.tsmPrintScreen, Me.ToolStripSeparator6})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSearch
        '
        Me.tsmSearch.Name = "tsmSearch"
        Me.tsmSearch.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmSearch.Size = New System.Drawing.Size(199, 22)
        Me.tsmSearch.Text = "Search"
        '
        'tsmAdd
        '
        Me.tsmAdd.Name = "tsmAdd"
        Me.tsmAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmAdd.Size = New System.Drawing.Size(199, 22)
        Me.tsmAdd.Text = "Add Row"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmDelete.Size = New System.Drawing.Size(199, 22)
        Me.tsmDelete.Text = "Delete Row"
        '
        'tsmSaveReportPreset
        '
        Me.tsmSaveReportPreset.Name = "tsmSaveReportPreset"
        Me.tsmSaveReportPreset.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSaveReportPreset.Size = New System.Drawing.Size(199, 22)
        Me.tsmSaveReportPreset.Text = "&Save"
        '
        'tsmSaveClose
        '
        Me.tsmSaveClose.Name = "tsmSaveClose"
        Me.tsmSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmSaveClose.Size = New System.Drawing.Size(199, 22)
        Me.tsmSaveClose.Text = "Save and Close"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(199, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(196, 6)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(290, 306)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "Ext:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(107, 306)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Phone:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(101, 280)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Contact:"
        '
        'qtxtContact
        '
        Me.qtxtContact.Location = New System.Drawing.Point(154, 277)
        Me.qtxtContact.MaxLength = 30
        Me.qtxtContact.Name = "qtxtContact"
        Me.qtxtContact.Size = New System.Drawing.Size(303, 20)
        Me.qtxtContact.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(225, 253)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Zip:"
        '
        'qtxtZip
        '
        Me.qtxtZip.Location = New System.Drawing.Point(256, 250)
        Me.qtxtZip.MaxLength = 10
        Me.qtxtZip.Name = "qtxtZip"
        Me.qtxtZip.Size = New System.Drawing.Size(104, 20)
        Me.qtxtZip.TabIndex = 40
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(113, 253)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "State:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(121, 227)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "City:"
        '
        'qtxtCity
        '
        Me.qtxtCity.Location = New System.Drawing.Point(154, 224)
        Me.qtxtCity.MaxLength = 30
        Me.qtxtCity.Name = "qtxtCity"
        Me.qtxtCity.Size = New System.Drawing.Size(228, 20)
        Me.qtxtCity.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(110, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Street:"
        '
        'qtxtStreet
        '
        Me.qtxtStreet.Location = New System.Drawing.Point(154, 198)
        Me.qtxtStreet.MaxLength = 30
        Me.qtxtStreet.Name = "qtxtStreet"
        Me.qtxtStreet.Size = New System.Drawing.Size(228, 20)
        Me.qtxtStreet.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(413, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Abbrev:"
        '
        'qtxtAbbr
        '
        Me.qtxtAbbr.Location = New System.Drawing.Point(463, 172)
        Me.qtxtAbbr.MaxLength = 8
        Me.qtxtAbbr.Name = "qtxtAbbr"
        Me.qtxtAbbr.Size = New System.Drawing.Size(61, 20)
        Me.qtxtAbbr.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(110, 175)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Name:"
        '
        'qtxtName
        '
        Me.qtxtName.Location = New System.Drawing.Point(154, 172)
        Me.qtxtName.MaxLength = 30
        Me.qtxtName.Name = "qtxtName"
        Me.qtxtName.Size = New System.Drawing.Size(228, 20)
        Me.qtxtName.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Type:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Location Number:"
        '
        'lblSSNCaption
        '
        Me.lblSSNCaption.AutoSize = True
        Me.lblSSNCaption.Location = New System.Drawing.Point(92, 95)
        Me.lblSSNCaption.Name = "lblSSNCaption"
        Me.lblSSNCaption.Size = New System.Drawing.Size(56, 13)
        Me.lblSSNCaption.TabIndex = 25
        Me.lblSSNCaption.Text = "Locations:"
        '
        'qcmbComp5
        '
        Me.qcmbComp5.AssociateLabel = Nothing
        Me.qcmbComp5.AssociateLabelAutoSize = False
        Me.qcmbComp5.AssociateLabelHighlightOnFocus = False
        Me.qcmbComp5.AssociateLabelPadding = 0
        Me.qcmbComp5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbComp5.AssociateLabelText = Nothing
        Me.qcmbComp5.BackColor = System.Drawing.Color.White
        Me.qcmbComp5.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbComp5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbComp5.Editable = True
        Me.qcmbComp5.FormattingEnabled = True
        Me.qcmbComp5.GrowOnGotFocus = False
        Me.qcmbComp5.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbComp5.HasAssociateLabel = False
        Me.qcmbComp5.IsMasterFile = False
        Me.qcmbComp5.Location = New System.Drawing.Point(425, 48)
        Me.qcmbComp5.Name = "qcmbComp5"
        Me.qcmbComp5.Size = New System.Drawing.Size(96, 21)
        Me.qcmbComp5.TabIndex = 38
        '
        'qcmbComp4
        '
        Me.qcmbComp4.AssociateLabel = Nothing
        Me.qcmbComp4.AssociateLabelAutoSize = False
        Me.qcmbComp4.AssociateLabelHighlightOnFocus = False
        Me.qcmbComp4.AssociateLabelPadding = 0
        Me.qcmbComp4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbComp4.AssociateLabelText = Nothing
        Me.qcmbComp4.BackColor = System.Drawing.Color.White
        Me.qcmbComp4.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbComp4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbComp4.Editable = True
        Me.qcmbComp4.FormattingEnabled = True
        Me.qcmbComp4.GrowOnGotFocus = False
        Me.qcmbComp4.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbComp4.HasAssociateLabel = False
        Me.qcmbComp4.IsMasterFile = False
        Me.qcmbComp4.Location = New System.Drawing.Point(323, 48)
        Me.qcmbComp4.Name = "qcmbComp4"
        Me.qcmbComp4.Size = New System.Drawing.Size(96, 21)
        Me.qcmbComp4.TabIndex = 36
        '
        'qcmbComp3
        '
        Me.qcmbComp3.AssociateLabel = Nothing
        Me.qcmbComp3.AssociateLabelAutoSize = False
        Me.qcmbComp3.AssociateLabelHighlightOnFocus = False
        Me.qcmbComp3.AssociateLabelPadding = 0
        Me.qcmbComp3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbComp3.AssociateLabelText = Nothing
        Me.qcmbComp3.BackColor = System.Drawing.Color.White
        Me.qcmbComp3.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbComp3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbComp3.Editable = True
        Me.qcmbComp3.FormattingEnabled = True
        Me.qcmbComp3.GrowOnGotFocus = False
        Me.qcmbComp3.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbComp3.HasAssociateLabel = False
        Me.qcmbComp3.IsMasterFile = False
        Me.qcmbComp3.Location = New System.Drawing.Point(221, 48)
        Me.qcmbComp3.Name = "qcmbComp3"
        Me.qcmbComp3.Size = New System.Drawing.Size(96, 21)
        Me.qcmbComp3.TabIndex = 34
        '
        'qcmbComp2
        '
        Me.qcmbComp2.AssociateLabel = Nothing
        Me.qcmbComp2.AssociateLabelAutoSize = False
        Me.qcmbComp2.AssociateLabelHighlightOnFocus = False
        Me.qcmbComp2.AssociateLabelPadding = 0
        Me.qcmbComp2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbComp2.AssociateLabelText = Nothing
        Me.qcmbComp2.BackColor = System.Drawing.Color.White
        Me.qcmbComp2.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbComp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbComp2.Editable = True
        Me.qcmbComp2.FormattingEnabled = True
        Me.qcmbComp2.GrowOnGotFocus = False
        Me.qcmbComp2.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbComp2.HasAssociateLabel = False
        Me.qcmbComp2.IsMasterFile = False
        Me.qcmbComp2.Location = New System.Drawing.Point(119, 48)
        Me.qcmbComp2.Name = "qcmbComp2"
        Me.qcmbComp2.Size = New System.Drawing.Size(96, 21)
        Me.qcmbComp2.TabIndex = 32
        '
        'qcmbComp1
        '
        Me.qcmbComp1.AssociateLabel = Nothing
        Me.qcmbComp1.AssociateLabelAutoSize = False
        Me.qcmbComp1.AssociateLabelHighlightOnFocus = False
        Me.qcmbComp1.AssociateLabelPadding = 0
        Me.qcmbComp1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbComp1.AssociateLabelText = Nothing
        Me.qcmbComp1.BackColor = System.Drawing.Color.White
        Me.qcmbComp1.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbComp1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbComp1.Editable = True
        Me.qcmbComp1.FormattingEnabled = True
        Me.qcmbComp1.GrowOnGotFocus = False
        Me.qcmbComp1.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbComp1.HasAssociateLabel = False
        Me.qcmbComp1.IsMasterFile = False
        Me.qcmbComp1.Location = New System.Drawing.Point(17, 48)
        Me.qcmbComp1.Name = "qcmbComp1"
        Me.qcmbComp1.Size = New System.Drawing.Size(96, 21)
        Me.qcmbComp1.TabIndex = 30
        '
        'qcmbState
        '
        Me.qcmbState.AssociateLabel = Nothing
        Me.qcmbState.AssociateLabelAutoSize = False
        Me.qcmbState.AssociateLabelHighlightOnFocus = False
        Me.qcmbState.AssociateLabelPadding = 0
        Me.qcmbState.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbState.AssociateLabelText = Nothing
        Me.qcmbState.BackColor = System.Drawing.Color.White
        Me.qcmbState.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbState.Editable = True
        Me.qcmbState.FormattingEnabled = True
        Me.qcmbState.GrowOnGotFocus = False
        Me.qcmbState.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbState.HasAssociateLabel = False
        Me.qcmbState.IsMasterFile = False
        Me.qcmbState.Location = New System.Drawing.Point(154, 250)
        Me.qcmbState.Name = "qcmbState"
        Me.qcmbState.Size = New System.Drawing.Size(48, 21)
        Me.qcmbState.TabIndex = 38
        '
        'qcmbType
        '
        Me.qcmbType.AssociateLabel = Nothing
        Me.qcmbType.AssociateLabelAutoSize = False
        Me.qcmbType.AssociateLabelHighlightOnFocus = False
        Me.qcmbType.AssociateLabelPadding = 0
        Me.qcmbType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbType.AssociateLabelText = Nothing
        Me.qcmbType.BackColor = System.Drawing.Color.White
        Me.qcmbType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbType.Editable = True
        Me.qcmbType.FormattingEnabled = True
        Me.qcmbType.GrowOnGotFocus = False
        Me.qcmbType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbType.HasAssociateLabel = False
        Me.qcmbType.IsMasterFile = False
        Me.qcmbType.Location = New System.Drawing.Point(154, 145)
        Me.qcmbType.Name = "qcmbType"
        Me.qcmbType.Size = New System.Drawing.Size(109, 21)
        Me.qcmbType.TabIndex = 28
        '
        'qcmbLocations
        '
        Me.qcmbLocations.AssociateLabel = Nothing
        Me.qcmbLocations.AssociateLabelAutoSize = False
        Me.qcmbLocations.AssociateLabelHighlightOnFocus = False
        Me.qcmbLocations.AssociateLabelPadding = 0
        Me.qcmbLocations.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbLocations.AssociateLabelText = Nothing
        Me.qcmbLocations.BackColor = System.Drawing.Color.White
        Me.qcmbLocations.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbLocations.Editable = True
        Me.qcmbLocations.FormattingEnabled = True
        Me.qcmbLocations.GrowOnGotFocus = False
        Me.qcmbLocations.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbLocations.HasAssociateLabel = False
        Me.qcmbLocations.IsMasterFile = False
        Me.qcmbLocations.Location = New System.Drawing.Point(154, 92)
        Me.qcmbLocations.Name = "qcmbLocations"
        Me.qcmbLocations.Size = New System.Drawing.Size(303, 21)
        Me.qcmbLocations.TabIndex = 24
        '
        'qtxtCode
        '
        Me.qtxtCode.AllowNegativeNumbers = False
        Me.qtxtCode.AssociateLabel = Nothing
        Me.qtxtCode.AssociateLabelAutoSize = False
        Me.qtxtCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode.AssociateLabelPadding = 0
        Me.qtxtCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtCode.AssociateLabelText = Nothing
        Me.qtxtCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode.ChangeBackColorOnFocus = True
        Me.qtxtCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integer
        Me.qtxtCode.Editable = True
        Me.qtxtCode.EnforceLowerCase = False
        Me.qtxtCode.EnforceNormalCase = False
        Me.qtxtCode.EnforceUpperCase = False
        Me.qtxtCode.HasAssociateLabel = False
        Me.qtxtCode.Location = New System.Drawing.Point(154, 119)
        Me.qtxtCode.MaxLength = 4
        Me.qtxtCode.MoneyPrecision = 2
        Me.qtxtCode.Name = "qtxtCode"
        Me.qtxtCode.Size = New System.Drawing.Size(60, 20)
        Me.qtxtCode.TabIndex = 182
        '
        'qmskPhone
        '
        Me.qmskPhone.Location = New System.Drawing.Point(154, 303)
        Me.qmskPhone.Mask = "(999) 000-0000"
        Me.qmskPhone.Name = "qmskPhone"
        Me.qmskPhone.Size = New System.Drawing.Size(74, 20)
        Me.qmskPhone.TabIndex = 183
        '
        'qtxtExt
        '
        Me.qtxtExt.AllowNegativeNumbers = False
        Me.qtxtExt.AssociateLabel = Nothing
        Me.qtxtExt.AssociateLabelAutoSize = False
        Me.qtxtExt.AssociateLabelHighlightOnFocus = False
        Me.qtxtExt.AssociateLabelPadding = 0
        Me.qtxtExt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtExt.AssociateLabelText = Nothing
        Me.qtxtExt.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExt.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExt.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtExt.ChangeBackColorOnFocus = True
        Me.qtxtExt.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integer
        Me.qtxtExt.Editable = True
        Me.qtxtExt.EnforceLowerCase = False
        Me.qtxtExt.EnforceNormalCase = False
        Me.qtxtExt.EnforceUpperCase = False
        Me.qtxtExt.HasAssociateLabel = False
        Me.qtxtExt.Location = New System.Drawing.Point(321, 303)
        Me.qtxtExt.MaxLength = 4
        Me.qtxtExt.MoneyPrecision = 2
        Me.qtxtExt.Name = "qtxtExt"
        Me.qtxtExt.Size = New System.Drawing.Size(60, 20)
        Me.qtxtExt.TabIndex = 184
        '
        'frmLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 499)
        Me.Controls.Add(Me.qtxtExt)
        Me.Controls.Add(Me.qmskPhone)
        Me.Controls.Add(Me.qtxtCode)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.qtxtContact)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.qtxtZip)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.qcmbState)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.qtxtCity)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.qtxtStreet)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.qtxtAbbr)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.qtxtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.qcmbType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSSNCaption)
        Me.Controls.Add(Me.qcmbLocations)
        Me.Name = "frmLocation"
        Me.Text = "frmLocation"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents qcmbLocations As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblSSNCaption As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents qcmbType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents qtxtName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents qtxtAbbr As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents qtxtStreet As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents qtxtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents qcmbState As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents qtxtZip As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents qtxtContact As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFindData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents qcmbComp4 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents qcmbComp3 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents qcmbComp2 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents qcmbComp1 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents qcmbComp5 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qmskPhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents qtxtExt As TELTANORSystem.GUI.Controls.TELTANORTextBox
End Class
