<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSTT011
    Inherits VirtualMaintForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSTT011))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbFindData = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGridoutput = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeltanorPanel1 = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.qtxtYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.qtxtCurrentPerLT = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtPriorPerLT = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtTotalPerLT = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCurrentDaysLT = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtPriorDaysLT = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtTotalDaysLT = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCurrentPer = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtPriorPer = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtTotalPer = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCurrentDays = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtPriorDays = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtTotalDays = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mtxtSSN = New System.Windows.Forms.MaskedTextBox()
        Me.qtxtMiddleInit = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtFirst = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtLast = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qgrdAssnHistory = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TeltanorPanel1.SuspendLayout()
        CType(Me.qgrdAssnHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindData, Me.tsbClose, Me.ToolStripSeparator5, Me.tsbPrintScreen, Me.ToolStripSeparator1, Me.tsbGridoutput})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(831, 31)
        Me.tsMain.TabIndex = 5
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
        'tsbClose
        '
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(64, 28)
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbGridoutput
        '
        Me.tsbGridoutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridoutput.Image = CType(resources.GetObject("tsbGridoutput.Image"), System.Drawing.Image)
        Me.tsbGridoutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridoutput.Name = "tsbGridoutput"
        Me.tsbGridoutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridoutput.Text = "ToolStripButton1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(831, 24)
        Me.MenuStrip1.TabIndex = 4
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
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.ToolStripSeparator6, Me.tsmPrintScreen, Me.tsmPrintGrid})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSearch
        '
        Me.tsmSearch.Name = "tsmSearch"
        Me.tsmSearch.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmSearch.Size = New System.Drawing.Size(181, 22)
        Me.tsmSearch.Text = "Search"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(178, 6)
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(181, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'tsmPrintGrid
        '
        Me.tsmPrintGrid.Name = "tsmPrintGrid"
        Me.tsmPrintGrid.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmPrintGrid.Size = New System.Drawing.Size(181, 22)
        Me.tsmPrintGrid.Text = "Print Grid"
        '
        'TeltanorPanel1
        '
        Me.TeltanorPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorPanel1.BackColor = System.Drawing.Color.Silver
        Me.TeltanorPanel1.BorderColor = System.Drawing.Color.Black
        Me.TeltanorPanel1.Controls.Add(Me.Label14)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtYear)
        Me.TeltanorPanel1.Controls.Add(Me.Label13)
        Me.TeltanorPanel1.Controls.Add(Me.Label12)
        Me.TeltanorPanel1.Controls.Add(Me.Label11)
        Me.TeltanorPanel1.Controls.Add(Me.Label10)
        Me.TeltanorPanel1.Controls.Add(Me.Label9)
        Me.TeltanorPanel1.Controls.Add(Me.Label6)
        Me.TeltanorPanel1.Controls.Add(Me.Label5)
        Me.TeltanorPanel1.Controls.Add(Me.Label4)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtCurrentPerLT)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtPriorPerLT)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtTotalPerLT)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtCurrentDaysLT)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtPriorDaysLT)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtTotalDaysLT)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtCurrentPer)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtPriorPer)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtTotalPer)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtCurrentDays)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtPriorDays)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtTotalDays)
        Me.TeltanorPanel1.Controls.Add(Me.Label8)
        Me.TeltanorPanel1.Controls.Add(Me.Label7)
        Me.TeltanorPanel1.Controls.Add(Me.Label3)
        Me.TeltanorPanel1.Controls.Add(Me.Label2)
        Me.TeltanorPanel1.Controls.Add(Me.Label1)
        Me.TeltanorPanel1.Controls.Add(Me.mtxtSSN)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtMiddleInit)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtFirst)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtLast)
        Me.TeltanorPanel1.Controls.Add(Me.qgrdAssnHistory)
        Me.TeltanorPanel1.Curvature = 10
        Me.TeltanorPanel1.Location = New System.Drawing.Point(23, 83)
        Me.TeltanorPanel1.Name = "TeltanorPanel1"
        Me.TeltanorPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TeltanorPanel1.Size = New System.Drawing.Size(784, 417)
        Me.TeltanorPanel1.TabIndex = 2
        Me.TeltanorPanel1.TabStop = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(22, 139)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Year:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qtxtYear
        '
        Me.qtxtYear.AllowNegativeNumbers = False
        Me.qtxtYear.AssociateLabel = Nothing
        Me.qtxtYear.AssociateLabelAutoSize = False
        Me.qtxtYear.AssociateLabelHighlightOnFocus = False
        Me.qtxtYear.AssociateLabelPadding = 0
        Me.qtxtYear.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtYear.AssociateLabelText = Nothing
        Me.qtxtYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtYear.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtYear.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtYear.ChangeBackColorOnFocus = True
        Me.qtxtYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NUMERIC
        Me.qtxtYear.Editable = True
        Me.qtxtYear.EnforceLowerCase = False
        Me.qtxtYear.EnforceNormalCase = False
        Me.qtxtYear.EnforceUpperCase = False
        Me.qtxtYear.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtYear.HasAssociateLabel = False
        Me.qtxtYear.Location = New System.Drawing.Point(55, 136)
        Me.qtxtYear.MaxLength = 4
        Me.qtxtYear.MoneyPrecision = 2
        Me.qtxtYear.Name = "qtxtYear"
        Me.qtxtYear.Size = New System.Drawing.Size(36, 20)
        Me.qtxtYear.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(547, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Long Term"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(619, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "Per"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(547, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Days"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(483, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "Per"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(411, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Days"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(360, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Current:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(373, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Prior:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(370, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Total:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qtxtCurrentPerLT
        '
        Me.qtxtCurrentPerLT.AllowNegativeNumbers = False
        Me.qtxtCurrentPerLT.AssociateLabel = Nothing
        Me.qtxtCurrentPerLT.AssociateLabelAutoSize = False
        Me.qtxtCurrentPerLT.AssociateLabelHighlightOnFocus = False
        Me.qtxtCurrentPerLT.AssociateLabelPadding = 0
        Me.qtxtCurrentPerLT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtCurrentPerLT.AssociateLabelText = Nothing
        Me.qtxtCurrentPerLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentPerLT.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCurrentPerLT.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentPerLT.ChangeBackColorOnFocus = True
        Me.qtxtCurrentPerLT.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtCurrentPerLT.Editable = False
        Me.qtxtCurrentPerLT.Enabled = False
        Me.qtxtCurrentPerLT.EnforceLowerCase = False
        Me.qtxtCurrentPerLT.EnforceNormalCase = False
        Me.qtxtCurrentPerLT.EnforceUpperCase = False
        Me.qtxtCurrentPerLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtCurrentPerLT.HasAssociateLabel = False
        Me.qtxtCurrentPerLT.Location = New System.Drawing.Point(622, 98)
        Me.qtxtCurrentPerLT.MoneyPrecision = 2
        Me.qtxtCurrentPerLT.Name = "qtxtCurrentPerLT"
        Me.qtxtCurrentPerLT.ReadOnly = True
        Me.qtxtCurrentPerLT.Size = New System.Drawing.Size(53, 20)
        Me.qtxtCurrentPerLT.TabIndex = 39
        Me.qtxtCurrentPerLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtPriorPerLT
        '
        Me.qtxtPriorPerLT.AllowNegativeNumbers = False
        Me.qtxtPriorPerLT.AssociateLabel = Nothing
        Me.qtxtPriorPerLT.AssociateLabelAutoSize = False
        Me.qtxtPriorPerLT.AssociateLabelHighlightOnFocus = False
        Me.qtxtPriorPerLT.AssociateLabelPadding = 0
        Me.qtxtPriorPerLT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtPriorPerLT.AssociateLabelText = Nothing
        Me.qtxtPriorPerLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorPerLT.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtPriorPerLT.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorPerLT.ChangeBackColorOnFocus = True
        Me.qtxtPriorPerLT.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtPriorPerLT.Editable = False
        Me.qtxtPriorPerLT.Enabled = False
        Me.qtxtPriorPerLT.EnforceLowerCase = False
        Me.qtxtPriorPerLT.EnforceNormalCase = False
        Me.qtxtPriorPerLT.EnforceUpperCase = False
        Me.qtxtPriorPerLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtPriorPerLT.HasAssociateLabel = False
        Me.qtxtPriorPerLT.Location = New System.Drawing.Point(622, 76)
        Me.qtxtPriorPerLT.MoneyPrecision = 2
        Me.qtxtPriorPerLT.Name = "qtxtPriorPerLT"
        Me.qtxtPriorPerLT.ReadOnly = True
        Me.qtxtPriorPerLT.Size = New System.Drawing.Size(53, 20)
        Me.qtxtPriorPerLT.TabIndex = 38
        Me.qtxtPriorPerLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtTotalPerLT
        '
        Me.qtxtTotalPerLT.AllowNegativeNumbers = False
        Me.qtxtTotalPerLT.AssociateLabel = Nothing
        Me.qtxtTotalPerLT.AssociateLabelAutoSize = False
        Me.qtxtTotalPerLT.AssociateLabelHighlightOnFocus = False
        Me.qtxtTotalPerLT.AssociateLabelPadding = 0
        Me.qtxtTotalPerLT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtTotalPerLT.AssociateLabelText = Nothing
        Me.qtxtTotalPerLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalPerLT.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtTotalPerLT.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalPerLT.ChangeBackColorOnFocus = True
        Me.qtxtTotalPerLT.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtTotalPerLT.Editable = False
        Me.qtxtTotalPerLT.Enabled = False
        Me.qtxtTotalPerLT.EnforceLowerCase = False
        Me.qtxtTotalPerLT.EnforceNormalCase = False
        Me.qtxtTotalPerLT.EnforceUpperCase = False
        Me.qtxtTotalPerLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtTotalPerLT.HasAssociateLabel = False
        Me.qtxtTotalPerLT.Location = New System.Drawing.Point(622, 54)
        Me.qtxtTotalPerLT.MoneyPrecision = 2
        Me.qtxtTotalPerLT.Name = "qtxtTotalPerLT"
        Me.qtxtTotalPerLT.ReadOnly = True
        Me.qtxtTotalPerLT.Size = New System.Drawing.Size(53, 20)
        Me.qtxtTotalPerLT.TabIndex = 37
        Me.qtxtTotalPerLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtCurrentDaysLT
        '
        Me.qtxtCurrentDaysLT.AllowNegativeNumbers = False
        Me.qtxtCurrentDaysLT.AssociateLabel = Nothing
        Me.qtxtCurrentDaysLT.AssociateLabelAutoSize = False
        Me.qtxtCurrentDaysLT.AssociateLabelHighlightOnFocus = False
        Me.qtxtCurrentDaysLT.AssociateLabelPadding = 0
        Me.qtxtCurrentDaysLT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtCurrentDaysLT.AssociateLabelText = Nothing
        Me.qtxtCurrentDaysLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentDaysLT.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCurrentDaysLT.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentDaysLT.ChangeBackColorOnFocus = True
        Me.qtxtCurrentDaysLT.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtCurrentDaysLT.Editable = False
        Me.qtxtCurrentDaysLT.Enabled = False
        Me.qtxtCurrentDaysLT.EnforceLowerCase = False
        Me.qtxtCurrentDaysLT.EnforceNormalCase = False
        Me.qtxtCurrentDaysLT.EnforceUpperCase = False
        Me.qtxtCurrentDaysLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtCurrentDaysLT.HasAssociateLabel = False
        Me.qtxtCurrentDaysLT.Location = New System.Drawing.Point(550, 98)
        Me.qtxtCurrentDaysLT.MoneyPrecision = 2
        Me.qtxtCurrentDaysLT.Name = "qtxtCurrentDaysLT"
        Me.qtxtCurrentDaysLT.ReadOnly = True
        Me.qtxtCurrentDaysLT.Size = New System.Drawing.Size(69, 20)
        Me.qtxtCurrentDaysLT.TabIndex = 36
        Me.qtxtCurrentDaysLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtPriorDaysLT
        '
        Me.qtxtPriorDaysLT.AllowNegativeNumbers = False
        Me.qtxtPriorDaysLT.AssociateLabel = Nothing
        Me.qtxtPriorDaysLT.AssociateLabelAutoSize = False
        Me.qtxtPriorDaysLT.AssociateLabelHighlightOnFocus = False
        Me.qtxtPriorDaysLT.AssociateLabelPadding = 0
        Me.qtxtPriorDaysLT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtPriorDaysLT.AssociateLabelText = Nothing
        Me.qtxtPriorDaysLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorDaysLT.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtPriorDaysLT.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorDaysLT.ChangeBackColorOnFocus = True
        Me.qtxtPriorDaysLT.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtPriorDaysLT.Editable = False
        Me.qtxtPriorDaysLT.Enabled = False
        Me.qtxtPriorDaysLT.EnforceLowerCase = False
        Me.qtxtPriorDaysLT.EnforceNormalCase = False
        Me.qtxtPriorDaysLT.EnforceUpperCase = False
        Me.qtxtPriorDaysLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtPriorDaysLT.HasAssociateLabel = False
        Me.qtxtPriorDaysLT.Location = New System.Drawing.Point(550, 76)
        Me.qtxtPriorDaysLT.MoneyPrecision = 2
        Me.qtxtPriorDaysLT.Name = "qtxtPriorDaysLT"
        Me.qtxtPriorDaysLT.ReadOnly = True
        Me.qtxtPriorDaysLT.Size = New System.Drawing.Size(69, 20)
        Me.qtxtPriorDaysLT.TabIndex = 35
        Me.qtxtPriorDaysLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtTotalDaysLT
        '
        Me.qtxtTotalDaysLT.AllowNegativeNumbers = False
        Me.qtxtTotalDaysLT.AssociateLabel = Nothing
        Me.qtxtTotalDaysLT.AssociateLabelAutoSize = False
        Me.qtxtTotalDaysLT.AssociateLabelHighlightOnFocus = False
        Me.qtxtTotalDaysLT.AssociateLabelPadding = 0
        Me.qtxtTotalDaysLT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtTotalDaysLT.AssociateLabelText = Nothing
        Me.qtxtTotalDaysLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalDaysLT.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtTotalDaysLT.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalDaysLT.ChangeBackColorOnFocus = True
        Me.qtxtTotalDaysLT.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtTotalDaysLT.Editable = False
        Me.qtxtTotalDaysLT.Enabled = False
        Me.qtxtTotalDaysLT.EnforceLowerCase = False
        Me.qtxtTotalDaysLT.EnforceNormalCase = False
        Me.qtxtTotalDaysLT.EnforceUpperCase = False
        Me.qtxtTotalDaysLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtTotalDaysLT.HasAssociateLabel = False
        Me.qtxtTotalDaysLT.Location = New System.Drawing.Point(550, 54)
        Me.qtxtTotalDaysLT.MoneyPrecision = 2
        Me.qtxtTotalDaysLT.Name = "qtxtTotalDaysLT"
        Me.qtxtTotalDaysLT.ReadOnly = True
        Me.qtxtTotalDaysLT.Size = New System.Drawing.Size(69, 20)
        Me.qtxtTotalDaysLT.TabIndex = 34
        Me.qtxtTotalDaysLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtCurrentPer
        '
        Me.qtxtCurrentPer.AllowNegativeNumbers = False
        Me.qtxtCurrentPer.AssociateLabel = Nothing
        Me.qtxtCurrentPer.AssociateLabelAutoSize = False
        Me.qtxtCurrentPer.AssociateLabelHighlightOnFocus = False
        Me.qtxtCurrentPer.AssociateLabelPadding = 0
        Me.qtxtCurrentPer.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtCurrentPer.AssociateLabelText = Nothing
        Me.qtxtCurrentPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentPer.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCurrentPer.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentPer.ChangeBackColorOnFocus = True
        Me.qtxtCurrentPer.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtCurrentPer.Editable = False
        Me.qtxtCurrentPer.Enabled = False
        Me.qtxtCurrentPer.EnforceLowerCase = False
        Me.qtxtCurrentPer.EnforceNormalCase = False
        Me.qtxtCurrentPer.EnforceUpperCase = False
        Me.qtxtCurrentPer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtCurrentPer.HasAssociateLabel = False
        Me.qtxtCurrentPer.Location = New System.Drawing.Point(486, 98)
        Me.qtxtCurrentPer.MoneyPrecision = 2
        Me.qtxtCurrentPer.Name = "qtxtCurrentPer"
        Me.qtxtCurrentPer.ReadOnly = True
        Me.qtxtCurrentPer.Size = New System.Drawing.Size(53, 20)
        Me.qtxtCurrentPer.TabIndex = 33
        Me.qtxtCurrentPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtPriorPer
        '
        Me.qtxtPriorPer.AllowNegativeNumbers = False
        Me.qtxtPriorPer.AssociateLabel = Nothing
        Me.qtxtPriorPer.AssociateLabelAutoSize = False
        Me.qtxtPriorPer.AssociateLabelHighlightOnFocus = False
        Me.qtxtPriorPer.AssociateLabelPadding = 0
        Me.qtxtPriorPer.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtPriorPer.AssociateLabelText = Nothing
        Me.qtxtPriorPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorPer.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtPriorPer.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorPer.ChangeBackColorOnFocus = True
        Me.qtxtPriorPer.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtPriorPer.Editable = False
        Me.qtxtPriorPer.Enabled = False
        Me.qtxtPriorPer.EnforceLowerCase = False
        Me.qtxtPriorPer.EnforceNormalCase = False
        Me.qtxtPriorPer.EnforceUpperCase = False
        Me.qtxtPriorPer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtPriorPer.HasAssociateLabel = False
        Me.qtxtPriorPer.Location = New System.Drawing.Point(486, 76)
        Me.qtxtPriorPer.MoneyPrecision = 2
        Me.qtxtPriorPer.Name = "qtxtPriorPer"
        Me.qtxtPriorPer.ReadOnly = True
        Me.qtxtPriorPer.Size = New System.Drawing.Size(53, 20)
        Me.qtxtPriorPer.TabIndex = 32
        Me.qtxtPriorPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtTotalPer
        '
        Me.qtxtTotalPer.AllowNegativeNumbers = False
        Me.qtxtTotalPer.AssociateLabel = Nothing
        Me.qtxtTotalPer.AssociateLabelAutoSize = False
        Me.qtxtTotalPer.AssociateLabelHighlightOnFocus = False
        Me.qtxtTotalPer.AssociateLabelPadding = 0
        Me.qtxtTotalPer.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtTotalPer.AssociateLabelText = Nothing
        Me.qtxtTotalPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalPer.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtTotalPer.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalPer.ChangeBackColorOnFocus = True
        Me.qtxtTotalPer.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtTotalPer.Editable = False
        Me.qtxtTotalPer.Enabled = False
        Me.qtxtTotalPer.EnforceLowerCase = False
        Me.qtxtTotalPer.EnforceNormalCase = False
        Me.qtxtTotalPer.EnforceUpperCase = False
        Me.qtxtTotalPer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtTotalPer.HasAssociateLabel = False
        Me.qtxtTotalPer.Location = New System.Drawing.Point(486, 54)
        Me.qtxtTotalPer.MoneyPrecision = 2
        Me.qtxtTotalPer.Name = "qtxtTotalPer"
        Me.qtxtTotalPer.ReadOnly = True
        Me.qtxtTotalPer.Size = New System.Drawing.Size(53, 20)
        Me.qtxtTotalPer.TabIndex = 31
        Me.qtxtTotalPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtCurrentDays
        '
        Me.qtxtCurrentDays.AllowNegativeNumbers = False
        Me.qtxtCurrentDays.AssociateLabel = Nothing
        Me.qtxtCurrentDays.AssociateLabelAutoSize = False
        Me.qtxtCurrentDays.AssociateLabelHighlightOnFocus = False
        Me.qtxtCurrentDays.AssociateLabelPadding = 0
        Me.qtxtCurrentDays.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtCurrentDays.AssociateLabelText = Nothing
        Me.qtxtCurrentDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentDays.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCurrentDays.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCurrentDays.ChangeBackColorOnFocus = True
        Me.qtxtCurrentDays.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtCurrentDays.Editable = False
        Me.qtxtCurrentDays.Enabled = False
        Me.qtxtCurrentDays.EnforceLowerCase = False
        Me.qtxtCurrentDays.EnforceNormalCase = False
        Me.qtxtCurrentDays.EnforceUpperCase = False
        Me.qtxtCurrentDays.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtCurrentDays.HasAssociateLabel = False
        Me.qtxtCurrentDays.Location = New System.Drawing.Point(414, 98)
        Me.qtxtCurrentDays.MoneyPrecision = 2
        Me.qtxtCurrentDays.Name = "qtxtCurrentDays"
        Me.qtxtCurrentDays.ReadOnly = True
        Me.qtxtCurrentDays.Size = New System.Drawing.Size(69, 20)
        Me.qtxtCurrentDays.TabIndex = 30
        Me.qtxtCurrentDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtPriorDays
        '
        Me.qtxtPriorDays.AllowNegativeNumbers = False
        Me.qtxtPriorDays.AssociateLabel = Nothing
        Me.qtxtPriorDays.AssociateLabelAutoSize = False
        Me.qtxtPriorDays.AssociateLabelHighlightOnFocus = False
        Me.qtxtPriorDays.AssociateLabelPadding = 0
        Me.qtxtPriorDays.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtPriorDays.AssociateLabelText = Nothing
        Me.qtxtPriorDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorDays.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtPriorDays.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtPriorDays.ChangeBackColorOnFocus = True
        Me.qtxtPriorDays.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtPriorDays.Editable = False
        Me.qtxtPriorDays.Enabled = False
        Me.qtxtPriorDays.EnforceLowerCase = False
        Me.qtxtPriorDays.EnforceNormalCase = False
        Me.qtxtPriorDays.EnforceUpperCase = False
        Me.qtxtPriorDays.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtPriorDays.HasAssociateLabel = False
        Me.qtxtPriorDays.Location = New System.Drawing.Point(414, 76)
        Me.qtxtPriorDays.MoneyPrecision = 2
        Me.qtxtPriorDays.Name = "qtxtPriorDays"
        Me.qtxtPriorDays.ReadOnly = True
        Me.qtxtPriorDays.Size = New System.Drawing.Size(69, 20)
        Me.qtxtPriorDays.TabIndex = 29
        Me.qtxtPriorDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtTotalDays
        '
        Me.qtxtTotalDays.AllowNegativeNumbers = False
        Me.qtxtTotalDays.AssociateLabel = Nothing
        Me.qtxtTotalDays.AssociateLabelAutoSize = False
        Me.qtxtTotalDays.AssociateLabelHighlightOnFocus = False
        Me.qtxtTotalDays.AssociateLabelPadding = 0
        Me.qtxtTotalDays.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtTotalDays.AssociateLabelText = Nothing
        Me.qtxtTotalDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalDays.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtTotalDays.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtTotalDays.ChangeBackColorOnFocus = True
        Me.qtxtTotalDays.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtTotalDays.Editable = False
        Me.qtxtTotalDays.Enabled = False
        Me.qtxtTotalDays.EnforceLowerCase = False
        Me.qtxtTotalDays.EnforceNormalCase = False
        Me.qtxtTotalDays.EnforceUpperCase = False
        Me.qtxtTotalDays.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtTotalDays.HasAssociateLabel = False
        Me.qtxtTotalDays.Location = New System.Drawing.Point(414, 54)
        Me.qtxtTotalDays.MoneyPrecision = 2
        Me.qtxtTotalDays.Name = "qtxtTotalDays"
        Me.qtxtTotalDays.ReadOnly = True
        Me.qtxtTotalDays.Size = New System.Drawing.Size(69, 20)
        Me.qtxtTotalDays.TabIndex = 28
        Me.qtxtTotalDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(33, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "ID:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Name:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(284, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Initial"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(178, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "First"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Last"
        '
        'mtxtSSN
        '
        Me.mtxtSSN.BackColor = System.Drawing.Color.LemonChiffon
        Me.mtxtSSN.Enabled = False
        Me.mtxtSSN.Location = New System.Drawing.Point(55, 83)
        Me.mtxtSSN.Name = "mtxtSSN"
        Me.mtxtSSN.ReadOnly = True
        Me.mtxtSSN.Size = New System.Drawing.Size(96, 20)
        Me.mtxtSSN.TabIndex = 13
        '
        'qtxtMiddleInit
        '
        Me.qtxtMiddleInit.AllowNegativeNumbers = False
        Me.qtxtMiddleInit.AssociateLabel = Nothing
        Me.qtxtMiddleInit.AssociateLabelAutoSize = False
        Me.qtxtMiddleInit.AssociateLabelHighlightOnFocus = False
        Me.qtxtMiddleInit.AssociateLabelPadding = 0
        Me.qtxtMiddleInit.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtMiddleInit.AssociateLabelText = Nothing
        Me.qtxtMiddleInit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtMiddleInit.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtMiddleInit.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtMiddleInit.ChangeBackColorOnFocus = True
        Me.qtxtMiddleInit.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtMiddleInit.Editable = False
        Me.qtxtMiddleInit.Enabled = False
        Me.qtxtMiddleInit.EnforceLowerCase = False
        Me.qtxtMiddleInit.EnforceNormalCase = False
        Me.qtxtMiddleInit.EnforceUpperCase = False
        Me.qtxtMiddleInit.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtMiddleInit.HasAssociateLabel = False
        Me.qtxtMiddleInit.Location = New System.Drawing.Point(287, 61)
        Me.qtxtMiddleInit.MoneyPrecision = 2
        Me.qtxtMiddleInit.Name = "qtxtMiddleInit"
        Me.qtxtMiddleInit.ReadOnly = True
        Me.qtxtMiddleInit.Size = New System.Drawing.Size(24, 20)
        Me.qtxtMiddleInit.TabIndex = 5
        '
        'qtxtFirst
        '
        Me.qtxtFirst.AllowNegativeNumbers = False
        Me.qtxtFirst.AssociateLabel = Nothing
        Me.qtxtFirst.AssociateLabelAutoSize = False
        Me.qtxtFirst.AssociateLabelHighlightOnFocus = False
        Me.qtxtFirst.AssociateLabelPadding = 0
        Me.qtxtFirst.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtFirst.AssociateLabelText = Nothing
        Me.qtxtFirst.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtFirst.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtFirst.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtFirst.ChangeBackColorOnFocus = True
        Me.qtxtFirst.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtFirst.Editable = False
        Me.qtxtFirst.Enabled = False
        Me.qtxtFirst.EnforceLowerCase = False
        Me.qtxtFirst.EnforceNormalCase = False
        Me.qtxtFirst.EnforceUpperCase = False
        Me.qtxtFirst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtFirst.HasAssociateLabel = False
        Me.qtxtFirst.Location = New System.Drawing.Point(181, 61)
        Me.qtxtFirst.MoneyPrecision = 2
        Me.qtxtFirst.Name = "qtxtFirst"
        Me.qtxtFirst.ReadOnly = True
        Me.qtxtFirst.Size = New System.Drawing.Size(100, 20)
        Me.qtxtFirst.TabIndex = 4
        '
        'qtxtLast
        '
        Me.qtxtLast.AllowNegativeNumbers = False
        Me.qtxtLast.AssociateLabel = Nothing
        Me.qtxtLast.AssociateLabelAutoSize = False
        Me.qtxtLast.AssociateLabelHighlightOnFocus = False
        Me.qtxtLast.AssociateLabelPadding = 0
        Me.qtxtLast.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NONE
        Me.qtxtLast.AssociateLabelText = Nothing
        Me.qtxtLast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtLast.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLast.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtLast.ChangeBackColorOnFocus = True
        Me.qtxtLast.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        Me.qtxtLast.Editable = False
        Me.qtxtLast.Enabled = False
        Me.qtxtLast.EnforceLowerCase = False
        Me.qtxtLast.EnforceNormalCase = False
        Me.qtxtLast.EnforceUpperCase = False
        Me.qtxtLast.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtLast.HasAssociateLabel = False
        Me.qtxtLast.Location = New System.Drawing.Point(55, 61)
        Me.qtxtLast.MoneyPrecision = 2
        Me.qtxtLast.Name = "qtxtLast"
        Me.qtxtLast.ReadOnly = True
        Me.qtxtLast.Size = New System.Drawing.Size(120, 20)
        Me.qtxtLast.TabIndex = 3
        '
        'qgrdAssnHistory
        '
        Me.qgrdAssnHistory.AllowAddNew = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdAssnHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.qgrdAssnHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdAssnHistory.AutoTabInReadOnlyCell = False
        Me.qgrdAssnHistory.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdAssnHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.qgrdAssnHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdAssnHistory.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.TEXT
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdAssnHistory.DefaultCellStyle = DataGridViewCellStyle3
        Me.qgrdAssnHistory.Editable = True
        Me.qgrdAssnHistory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.qgrdAssnHistory.FileSaveLocation = Nothing
        Me.qgrdAssnHistory.GlobalGLDSYSDistrict = Nothing
        Me.qgrdAssnHistory.GridBold = False
        Me.qgrdAssnHistory.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdAssnHistory.GrowingCombo = False
        Me.qgrdAssnHistory.HeaderBold = False
        Me.qgrdAssnHistory.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdAssnHistory.ImportAppendData = True
        Me.qgrdAssnHistory.ImportBypassRowsWithDuplicateData = False
        Me.qgrdAssnHistory.ImportColumns = 0
        Me.qgrdAssnHistory.ImportFileLocation = Nothing
        Me.qgrdAssnHistory.ImportMaximumRows = 10000
        Me.qgrdAssnHistory.ImportProcessEveryAcctLine = False
        Me.qgrdAssnHistory.ImportRemoveHeader = True
        Me.qgrdAssnHistory.InterceptTabs = True
        Me.qgrdAssnHistory.JustCalculateNoOfPages = False
        Me.qgrdAssnHistory.Location = New System.Drawing.Point(31, 162)
        Me.qgrdAssnHistory.Name = "qgrdAssnHistory"
        Me.qgrdAssnHistory.Persistence = False
        Me.qgrdAssnHistory.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdAssnHistory.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdAssnHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.qgrdAssnHistory.RowHeight = 22
        Me.qgrdAssnHistory.Size = New System.Drawing.Size(730, 228)
        Me.qgrdAssnHistory.SmartCombo = False
        Me.qgrdAssnHistory.TabIndex = 1
        Me.qgrdAssnHistory.WordWrap = True
        '
        'frmSTT011
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(831, 541)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.TeltanorPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmSTT011"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Substitute Teacher Assignment History"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TeltanorPanel1.ResumeLayout(False)
        Me.TeltanorPanel1.PerformLayout()
        CType(Me.qgrdAssnHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TeltanorPanel1 As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents tsmFile As ToolStripMenuItem
    Friend WithEvents tsmClose As ToolStripMenuItem
    Friend WithEvents tsmOptions As ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As ToolStripMenuItem
    Friend WithEvents tsMain As ToolStrip
    Friend WithEvents tsbPrintScreen As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents qgrdAssnHistory As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qtxtMiddleInit As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtFirst As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtLast As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents mtxtSSN As MaskedTextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents qtxtCurrentPerLT As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtPriorPerLT As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtTotalPerLT As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCurrentDaysLT As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtPriorDaysLT As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtTotalDaysLT As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCurrentPer As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtPriorPer As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtTotalPer As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCurrentDays As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtPriorDays As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtTotalDays As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents tsbClose As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbGridoutput As ToolStripButton
    Friend WithEvents tsmPrintGrid As ToolStripMenuItem
    Friend WithEvents Label14 As Label
    Friend WithEvents qtxtYear As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents tsbFindData As ToolStripButton
    Friend WithEvents tsmSearch As ToolStripMenuItem
End Class
