<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSTT010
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSTT010))
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Me.TeltanorPanel1 = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        Me.qdtpWeekStart = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.qtxtSSN = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.qtxtComment = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mtbPhone = New System.Windows.Forms.MaskedTextBox()
        Me.qtxtStatus = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSex = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtZip = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtState = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtCity = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtAddress = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtInit = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtFirst = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtLast = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qgrdWeek = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.DateCol = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.Sch = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.TeacherName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubjGrd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pseudo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TY = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Day = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.P = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Rate = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxColumn2()
        Me.Seq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TeltanorPanel1.SuspendLayout()
        CType(Me.qgrdWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindData, Me.tsbAdd, Me.tsbDelete, Me.tsbSaveReportPreset, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(911, 31)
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
        Me.MenuStrip1.Size = New System.Drawing.Size(911, 24)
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
        'TeltanorPanel1
        '
        Me.TeltanorPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorPanel1.BackColor = System.Drawing.Color.Silver
        Me.TeltanorPanel1.BorderColor = System.Drawing.Color.Black
        Me.TeltanorPanel1.Controls.Add(Me.qdtpWeekStart)
        Me.TeltanorPanel1.Controls.Add(Me.Label14)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtSSN)
        Me.TeltanorPanel1.Controls.Add(Me.Label13)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtComment)
        Me.TeltanorPanel1.Controls.Add(Me.Label12)
        Me.TeltanorPanel1.Controls.Add(Me.Label11)
        Me.TeltanorPanel1.Controls.Add(Me.Label10)
        Me.TeltanorPanel1.Controls.Add(Me.Label9)
        Me.TeltanorPanel1.Controls.Add(Me.Label8)
        Me.TeltanorPanel1.Controls.Add(Me.Label7)
        Me.TeltanorPanel1.Controls.Add(Me.Label6)
        Me.TeltanorPanel1.Controls.Add(Me.Label5)
        Me.TeltanorPanel1.Controls.Add(Me.Label4)
        Me.TeltanorPanel1.Controls.Add(Me.Label3)
        Me.TeltanorPanel1.Controls.Add(Me.Label2)
        Me.TeltanorPanel1.Controls.Add(Me.Label1)
        Me.TeltanorPanel1.Controls.Add(Me.mtbPhone)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtStatus)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtSex)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtZip)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtState)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtCity)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtAddress)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtInit)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtFirst)
        Me.TeltanorPanel1.Controls.Add(Me.qtxtLast)
        Me.TeltanorPanel1.Controls.Add(Me.qgrdWeek)
        Me.TeltanorPanel1.Curvature = 10
        Me.TeltanorPanel1.Location = New System.Drawing.Point(23, 83)
        Me.TeltanorPanel1.Name = "TeltanorPanel1"
        Me.TeltanorPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TeltanorPanel1.Size = New System.Drawing.Size(864, 529)
        Me.TeltanorPanel1.TabIndex = 2
        '
        'qdtpWeekStart
        '
        Me.qdtpWeekStart.AssociateLabel = Nothing
        Me.qdtpWeekStart.AssociateLabelAutoSize = False
        Me.qdtpWeekStart.AssociateLabelHighlightOnFocus = False
        Me.qdtpWeekStart.AssociateLabelPadding = 0
        Me.qdtpWeekStart.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qdtpWeekStart.AssociateLabelText = Nothing
        Me.qdtpWeekStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtpWeekStart.ChangeBackColorOnFocus = True
        Me.qdtpWeekStart.CustomFormat = "MM/dd/yyyy"
        Me.qdtpWeekStart.DateOnError = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs)
        Me.qdtpWeekStart.DateTimeFormat = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat)
        Me.qdtpWeekStart.Editable = True
        Me.qdtpWeekStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtpWeekStart.HasAssociateLabel = False
        Me.qdtpWeekStart.Location = New System.Drawing.Point(115, 223)
        Me.qdtpWeekStart.Name = "qdtpWeekStart"
        Me.qdtpWeekStart.Size = New System.Drawing.Size(93, 20)
        Me.qdtpWeekStart.Style = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle)
        Me.qdtpWeekStart.TabIndex = 1
        Me.qdtpWeekStart.TabStop = False
        Me.qdtpWeekStart.Value = New Date(2009, 5, 26, 0, 0, 0, 0)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 227)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Week Start Date:"
        '
        'qtxtSSN
        '
        Me.qtxtSSN.AllowNegativeNumbers = False
        Me.qtxtSSN.AssociateLabel = Nothing
        Me.qtxtSSN.AssociateLabelAutoSize = False
        Me.qtxtSSN.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN.AssociateLabelPadding = 0
        Me.qtxtSSN.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtSSN.AssociateLabelText = Nothing
        Me.qtxtSSN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN.ChangeBackColorOnFocus = True
        Me.qtxtSSN.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtSSN.Editable = True
        Me.qtxtSSN.Enabled = False
        Me.qtxtSSN.EnforceLowerCase = False
        Me.qtxtSSN.EnforceNormalCase = False
        Me.qtxtSSN.EnforceUpperCase = False
        Me.qtxtSSN.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN.HasAssociateLabel = False
        Me.qtxtSSN.Location = New System.Drawing.Point(421, 32)
        Me.qtxtSSN.MoneyPrecision = 2
        Me.qtxtSSN.Name = "qtxtSSN"
        Me.qtxtSSN.Size = New System.Drawing.Size(83, 20)
        Me.qtxtSSN.TabIndex = 30
        Me.qtxtSSN.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(39, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Comments:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qtxtComment
        '
        Me.qtxtComment.AllowNegativeNumbers = False
        Me.qtxtComment.AssociateLabel = Nothing
        Me.qtxtComment.AssociateLabelAutoSize = False
        Me.qtxtComment.AssociateLabelHighlightOnFocus = False
        Me.qtxtComment.AssociateLabelPadding = 0
        Me.qtxtComment.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtComment.AssociateLabelText = Nothing
        Me.qtxtComment.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtComment.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtComment.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtComment.ChangeBackColorOnFocus = True
        Me.qtxtComment.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtComment.Editable = True
        Me.qtxtComment.Enabled = False
        Me.qtxtComment.EnforceLowerCase = False
        Me.qtxtComment.EnforceNormalCase = False
        Me.qtxtComment.EnforceUpperCase = False
        Me.qtxtComment.HasAssociateLabel = False
        Me.qtxtComment.Location = New System.Drawing.Point(115, 113)
        Me.qtxtComment.MoneyPrecision = 2
        Me.qtxtComment.Multiline = True
        Me.qtxtComment.Name = "qtxtComment"
        Me.qtxtComment.Size = New System.Drawing.Size(402, 82)
        Me.qtxtComment.TabIndex = 25
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(480, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Phone:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(393, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Zip:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(310, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "State:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(71, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "City:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(50, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Address:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(60, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Name:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(582, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Status"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(539, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Sex"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(418, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "SSN"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(344, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Initial"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(238, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "First"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(115, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Last"
        '
        'mtbPhone
        '
        Me.mtbPhone.Enabled = False
        Me.mtbPhone.Location = New System.Drawing.Point(527, 77)
        Me.mtbPhone.Name = "mtbPhone"
        Me.mtbPhone.Size = New System.Drawing.Size(96, 20)
        Me.mtbPhone.TabIndex = 12
        Me.mtbPhone.TabStop = False
        '
        'qtxtStatus
        '
        Me.qtxtStatus.AllowNegativeNumbers = False
        Me.qtxtStatus.AssociateLabel = Nothing
        Me.qtxtStatus.AssociateLabelAutoSize = False
        Me.qtxtStatus.AssociateLabelHighlightOnFocus = False
        Me.qtxtStatus.AssociateLabelPadding = 0
        Me.qtxtStatus.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtStatus.AssociateLabelText = Nothing
        Me.qtxtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtStatus.ChangeBackColorOnFocus = True
        Me.qtxtStatus.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtStatus.Editable = True
        Me.qtxtStatus.Enabled = False
        Me.qtxtStatus.EnforceLowerCase = False
        Me.qtxtStatus.EnforceNormalCase = False
        Me.qtxtStatus.EnforceUpperCase = False
        Me.qtxtStatus.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtStatus.HasAssociateLabel = False
        Me.qtxtStatus.Location = New System.Drawing.Point(585, 32)
        Me.qtxtStatus.MoneyPrecision = 2
        Me.qtxtStatus.Name = "qtxtStatus"
        Me.qtxtStatus.Size = New System.Drawing.Size(38, 20)
        Me.qtxtStatus.TabIndex = 11
        Me.qtxtStatus.TabStop = False
        '
        'qtxtSex
        '
        Me.qtxtSex.AllowNegativeNumbers = False
        Me.qtxtSex.AssociateLabel = Nothing
        Me.qtxtSex.AssociateLabelAutoSize = False
        Me.qtxtSex.AssociateLabelHighlightOnFocus = False
        Me.qtxtSex.AssociateLabelPadding = 0
        Me.qtxtSex.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtSex.AssociateLabelText = Nothing
        Me.qtxtSex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSex.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSex.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSex.ChangeBackColorOnFocus = True
        Me.qtxtSex.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtSex.Editable = True
        Me.qtxtSex.Enabled = False
        Me.qtxtSex.EnforceLowerCase = False
        Me.qtxtSex.EnforceNormalCase = False
        Me.qtxtSex.EnforceUpperCase = False
        Me.qtxtSex.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSex.HasAssociateLabel = False
        Me.qtxtSex.Location = New System.Drawing.Point(527, 32)
        Me.qtxtSex.MoneyPrecision = 2
        Me.qtxtSex.Name = "qtxtSex"
        Me.qtxtSex.Size = New System.Drawing.Size(52, 20)
        Me.qtxtSex.TabIndex = 10
        Me.qtxtSex.TabStop = False
        '
        'qtxtZip
        '
        Me.qtxtZip.AllowNegativeNumbers = False
        Me.qtxtZip.AssociateLabel = Nothing
        Me.qtxtZip.AssociateLabelAutoSize = False
        Me.qtxtZip.AssociateLabelHighlightOnFocus = False
        Me.qtxtZip.AssociateLabelPadding = 0
        Me.qtxtZip.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtZip.AssociateLabelText = Nothing
        Me.qtxtZip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtZip.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtZip.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtZip.ChangeBackColorOnFocus = True
        Me.qtxtZip.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtZip.Editable = True
        Me.qtxtZip.Enabled = False
        Me.qtxtZip.EnforceLowerCase = False
        Me.qtxtZip.EnforceNormalCase = False
        Me.qtxtZip.EnforceUpperCase = False
        Me.qtxtZip.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtZip.HasAssociateLabel = False
        Me.qtxtZip.Location = New System.Drawing.Point(421, 77)
        Me.qtxtZip.MoneyPrecision = 2
        Me.qtxtZip.Name = "qtxtZip"
        Me.qtxtZip.Size = New System.Drawing.Size(50, 20)
        Me.qtxtZip.TabIndex = 9
        Me.qtxtZip.TabStop = False
        '
        'qtxtState
        '
        Me.qtxtState.AllowNegativeNumbers = False
        Me.qtxtState.AssociateLabel = Nothing
        Me.qtxtState.AssociateLabelAutoSize = False
        Me.qtxtState.AssociateLabelHighlightOnFocus = False
        Me.qtxtState.AssociateLabelPadding = 0
        Me.qtxtState.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtState.AssociateLabelText = Nothing
        Me.qtxtState.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtState.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtState.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtState.ChangeBackColorOnFocus = True
        Me.qtxtState.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtState.Editable = True
        Me.qtxtState.Enabled = False
        Me.qtxtState.EnforceLowerCase = False
        Me.qtxtState.EnforceNormalCase = False
        Me.qtxtState.EnforceUpperCase = False
        Me.qtxtState.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtState.HasAssociateLabel = False
        Me.qtxtState.Location = New System.Drawing.Point(351, 77)
        Me.qtxtState.MoneyPrecision = 2
        Me.qtxtState.Name = "qtxtState"
        Me.qtxtState.Size = New System.Drawing.Size(36, 20)
        Me.qtxtState.TabIndex = 8
        Me.qtxtState.TabStop = False
        '
        'qtxtCity
        '
        Me.qtxtCity.AllowNegativeNumbers = False
        Me.qtxtCity.AssociateLabel = Nothing
        Me.qtxtCity.AssociateLabelAutoSize = False
        Me.qtxtCity.AssociateLabelHighlightOnFocus = False
        Me.qtxtCity.AssociateLabelPadding = 0
        Me.qtxtCity.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtCity.AssociateLabelText = Nothing
        Me.qtxtCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCity.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCity.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCity.ChangeBackColorOnFocus = True
        Me.qtxtCity.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtCity.Editable = True
        Me.qtxtCity.Enabled = False
        Me.qtxtCity.EnforceLowerCase = False
        Me.qtxtCity.EnforceNormalCase = False
        Me.qtxtCity.EnforceUpperCase = False
        Me.qtxtCity.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtCity.HasAssociateLabel = False
        Me.qtxtCity.Location = New System.Drawing.Point(115, 77)
        Me.qtxtCity.MoneyPrecision = 2
        Me.qtxtCity.Name = "qtxtCity"
        Me.qtxtCity.Size = New System.Drawing.Size(187, 20)
        Me.qtxtCity.TabIndex = 7
        Me.qtxtCity.TabStop = False
        '
        'qtxtAddress
        '
        Me.qtxtAddress.AllowNegativeNumbers = False
        Me.qtxtAddress.AssociateLabel = Nothing
        Me.qtxtAddress.AssociateLabelAutoSize = False
        Me.qtxtAddress.AssociateLabelHighlightOnFocus = False
        Me.qtxtAddress.AssociateLabelPadding = 0
        Me.qtxtAddress.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtAddress.AssociateLabelText = Nothing
        Me.qtxtAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAddress.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAddress.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAddress.ChangeBackColorOnFocus = True
        Me.qtxtAddress.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtAddress.Editable = True
        Me.qtxtAddress.Enabled = False
        Me.qtxtAddress.EnforceLowerCase = False
        Me.qtxtAddress.EnforceNormalCase = False
        Me.qtxtAddress.EnforceUpperCase = False
        Me.qtxtAddress.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtAddress.HasAssociateLabel = False
        Me.qtxtAddress.Location = New System.Drawing.Point(115, 54)
        Me.qtxtAddress.MoneyPrecision = 2
        Me.qtxtAddress.Name = "qtxtAddress"
        Me.qtxtAddress.Size = New System.Drawing.Size(226, 20)
        Me.qtxtAddress.TabIndex = 6
        Me.qtxtAddress.TabStop = False
        '
        'qtxtInit
        '
        Me.qtxtInit.AllowNegativeNumbers = False
        Me.qtxtInit.AssociateLabel = Nothing
        Me.qtxtInit.AssociateLabelAutoSize = False
        Me.qtxtInit.AssociateLabelHighlightOnFocus = False
        Me.qtxtInit.AssociateLabelPadding = 0
        Me.qtxtInit.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtInit.AssociateLabelText = Nothing
        Me.qtxtInit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtInit.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtInit.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtInit.ChangeBackColorOnFocus = True
        Me.qtxtInit.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtInit.Editable = True
        Me.qtxtInit.Enabled = False
        Me.qtxtInit.EnforceLowerCase = False
        Me.qtxtInit.EnforceNormalCase = False
        Me.qtxtInit.EnforceUpperCase = False
        Me.qtxtInit.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtInit.HasAssociateLabel = False
        Me.qtxtInit.Location = New System.Drawing.Point(347, 32)
        Me.qtxtInit.MoneyPrecision = 2
        Me.qtxtInit.Name = "qtxtInit"
        Me.qtxtInit.Size = New System.Drawing.Size(24, 20)
        Me.qtxtInit.TabIndex = 5
        Me.qtxtInit.TabStop = False
        '
        'qtxtFirst
        '
        Me.qtxtFirst.AllowNegativeNumbers = False
        Me.qtxtFirst.AssociateLabel = Nothing
        Me.qtxtFirst.AssociateLabelAutoSize = False
        Me.qtxtFirst.AssociateLabelHighlightOnFocus = False
        Me.qtxtFirst.AssociateLabelPadding = 0
        Me.qtxtFirst.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtFirst.AssociateLabelText = Nothing
        Me.qtxtFirst.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtFirst.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtFirst.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtFirst.ChangeBackColorOnFocus = True
        Me.qtxtFirst.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtFirst.Editable = True
        Me.qtxtFirst.Enabled = False
        Me.qtxtFirst.EnforceLowerCase = False
        Me.qtxtFirst.EnforceNormalCase = False
        Me.qtxtFirst.EnforceUpperCase = False
        Me.qtxtFirst.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtFirst.HasAssociateLabel = False
        Me.qtxtFirst.Location = New System.Drawing.Point(241, 32)
        Me.qtxtFirst.MoneyPrecision = 2
        Me.qtxtFirst.Name = "qtxtFirst"
        Me.qtxtFirst.Size = New System.Drawing.Size(100, 20)
        Me.qtxtFirst.TabIndex = 4
        Me.qtxtFirst.TabStop = False
        '
        'qtxtLast
        '
        Me.qtxtLast.AllowNegativeNumbers = False
        Me.qtxtLast.AssociateLabel = Nothing
        Me.qtxtLast.AssociateLabelAutoSize = False
        Me.qtxtLast.AssociateLabelHighlightOnFocus = False
        Me.qtxtLast.AssociateLabelPadding = 0
        Me.qtxtLast.AssociateLabelPosition = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition)
        Me.qtxtLast.AssociateLabelText = Nothing
        Me.qtxtLast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLast.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLast.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtLast.ChangeBackColorOnFocus = True
        Me.qtxtLast.ContentSpec = CType(0, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
        Me.qtxtLast.Editable = True
        Me.qtxtLast.Enabled = False
        Me.qtxtLast.EnforceLowerCase = False
        Me.qtxtLast.EnforceNormalCase = False
        Me.qtxtLast.EnforceUpperCase = False
        Me.qtxtLast.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtLast.HasAssociateLabel = False
        Me.qtxtLast.Location = New System.Drawing.Point(115, 32)
        Me.qtxtLast.MoneyPrecision = 2
        Me.qtxtLast.Name = "qtxtLast"
        Me.qtxtLast.Size = New System.Drawing.Size(120, 20)
        Me.qtxtLast.TabIndex = 3
        Me.qtxtLast.TabStop = False
        '
        'qgrdWeek
        '
        Me.qgrdWeek.AllowAddNew = False
        Me.qgrdWeek.AllowUserToAddRows = False
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdWeek.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle31
        Me.qgrdWeek.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdWeek.AutoTabInReadOnlyCell = False
        Me.qgrdWeek.ChangeCellOnRightClick = False
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.qgrdWeek.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdWeek.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DateCol, Me.Sch, Me.Column1, Me.TeacherName, Me.SubjGrd, Me.Pseudo, Me.TY, Me.Day, Me.P, Me.Rate, Me.Seq})
        Me.qgrdWeek.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.BoundToDataTable
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.DefaultCellStyle = DataGridViewCellStyle33
        Me.qgrdWeek.Editable = True
        Me.qgrdWeek.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.qgrdWeek.FileSaveLocation = Nothing
        Me.qgrdWeek.GlobalGLDSYSDistrict = Nothing
        Me.qgrdWeek.GridBold = False
        Me.qgrdWeek.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdWeek.GrowingCombo = False
        Me.qgrdWeek.HeaderBold = False
        Me.qgrdWeek.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdWeek.ImportAppendData = True
        Me.qgrdWeek.ImportBypassRowsWithDuplicateData = False
        Me.qgrdWeek.ImportColumns = TELTANORSystem.GUI.Controls.TELTANORGridNET.ImportSpecifiedColumns.AllColumns
        Me.qgrdWeek.ImportFileLocation = Nothing
        Me.qgrdWeek.ImportMaximumRows = 10000
        Me.qgrdWeek.ImportProcessEveryAcctLine = False
        Me.qgrdWeek.ImportRemoveHeader = True
        Me.qgrdWeek.InterceptTabs = True
        Me.qgrdWeek.JustCalculateNoOfPages = False
        Me.qgrdWeek.Location = New System.Drawing.Point(28, 249)
        Me.qgrdWeek.Name = "qgrdWeek"
        Me.qgrdWeek.Persistence = False
        Me.qgrdWeek.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdWeek.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.RowHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.qgrdWeek.RowHeight = 22
        Me.qgrdWeek.Size = New System.Drawing.Size(810, 202)
        Me.qgrdWeek.SmartCombo = False
        Me.qgrdWeek.TabIndex = 1
        Me.qgrdWeek.WordWrap = True
        '
        'DateCol
        '
        Me.DateCol.HeaderText = "Date"
        Me.DateCol.Name = "DateCol"
        Me.DateCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DateCol.Width = 80
        '
        'Sch
        '
        Me.Sch.HeaderText = "Sch"
        Me.Sch.Name = "Sch"
        Me.Sch.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Sch.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Sch.Width = 50
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.Text = "L"
        Me.Column1.Width = 20
        '
        'TeacherName
        '
        Me.TeacherName.HeaderText = "Teacher Name"
        Me.TeacherName.MaxInputLength = 28
        Me.TeacherName.Name = "TeacherName"
        Me.TeacherName.Width = 150
        '
        'SubjGrd
        '
        Me.SubjGrd.HeaderText = "Subj/Grd"
        Me.SubjGrd.MaxInputLength = 8
        Me.SubjGrd.Name = "SubjGrd"
        Me.SubjGrd.Width = 80
        '
        'Pseudo
        '
        Me.Pseudo.HeaderText = "Pseudo"
        Me.Pseudo.MaxInputLength = 6
        Me.Pseudo.Name = "Pseudo"
        Me.Pseudo.Width = 80
        '
        'TY
        '
        Me.TY.HeaderText = "TY"
        Me.TY.Name = "TY"
        Me.TY.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.TY.Width = 50
        '
        'Day
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "N1"
        Me.Day.DefaultCellStyle = DataGridViewCellStyle35
        Me.Day.HeaderText = "Day"
        Me.Day.Name = "Day"
        Me.Day.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Day.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Day.Width = 50
        '
        'P
        '
        Me.P.HeaderText = "P"
        Me.P.Name = "P"
        Me.P.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.P.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.P.Width = 50
        '
        'Rate
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "N2"
        DataGridViewCellStyle36.NullValue = Nothing
        Me.Rate.DefaultCellStyle = DataGridViewCellStyle36
        Me.Rate.HeaderText = "Rate"
        Me.Rate.Name = "Rate"
        Me.Rate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Seq
        '
        Me.Seq.HeaderText = "Seq"
        Me.Seq.Name = "Seq"
        Me.Seq.ReadOnly = True
        Me.Seq.Width = 50
        '
        'frmSTT010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(911, 653)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.TeltanorPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmSTT010"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Request Outstanding Warrant Report"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TeltanorPanel1.ResumeLayout(False)
        Me.TeltanorPanel1.PerformLayout()
        CType(Me.qgrdWeek, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TeltanorPanel1 As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents qgrdWeek As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mtbPhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents qtxtStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSex As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtZip As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtState As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtCity As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtAddress As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtInit As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtFirst As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtLast As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents qtxtComment As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents qtxtSSN As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents tsbFindData As System.Windows.Forms.ToolStripButton
    Friend WithEvents qdtpWeekStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tsmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateCol As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents Sch As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents TeacherName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubjGrd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pseudo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TY As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Day As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents P As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Rate As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxColumn2
    Friend WithEvents Seq As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
