Imports TELTANORSystem.GUI.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrossReference
    Inherits VirtualMaintForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrossReference))
        Me.qcmbRecordType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qgrdWeek = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colCode = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colSCSCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExportDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colExportTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefLineChanged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSortByCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSortByName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.qgrdWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'qcmbRecordType
        '
        Me.qcmbRecordType.AssociateLabel = Nothing
        Me.qcmbRecordType.AssociateLabelAutoSize = False
        Me.qcmbRecordType.AssociateLabelHighlightOnFocus = False
        Me.qcmbRecordType.AssociateLabelPadding = 0
        Me.qcmbRecordType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left_TOP
        Me.qcmbRecordType.AssociateLabelText = Nothing
        Me.qcmbRecordType.BackColor = System.Drawing.Color.White
        Me.qcmbRecordType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRecordType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRecordType.Editable = True
        Me.qcmbRecordType.FormattingEnabled = True
        Me.qcmbRecordType.GrowOnGotFocus = False
        Me.qcmbRecordType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.CONTROL_REGION
        Me.qcmbRecordType.HasAssociateLabel = False
        Me.qcmbRecordType.IsMasterFile = False
        Me.qcmbRecordType.Location = New System.Drawing.Point(91, 81)
        Me.qcmbRecordType.Name = "qcmbRecordType"
        Me.qcmbRecordType.Size = New System.Drawing.Size(241, 21)
        Me.qcmbRecordType.TabIndex = 186
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = 1.3!
        Me.TeltanorLabel34.Location = New System.Drawing.Point(13, 84)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(72, 13)
        Me.TeltanorLabel34.TabIndex = 187
        Me.TeltanorLabel34.Text = "Record Type:"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'qgrdWeek
        '
        Me.qgrdWeek.AllowAddNew = False
        Me.qgrdWeek.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdWeek.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.qgrdWeek.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdWeek.AutoTabInReadOnlyCell = False
        Me.qgrdWeek.ChangeCellOnRightClick = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.qgrdWeek.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdWeek.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCode, Me.colSCSCode, Me.colExportDate, Me.colExportTime, Me.colStatus, Me.colAuditDate, Me.colAuditTime, Me.colAuditID, Me.colCrossRefLineChanged})
        Me.qgrdWeek.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.CCC_ACTUAL_HOURS
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.DefaultCellStyle = DataGridViewCellStyle2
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
        Me.qgrdWeek.ImportColumns = 0
        Me.qgrdWeek.ImportFileLocation = Nothing
        Me.qgrdWeek.ImportMaximumRows = 10000
        Me.qgrdWeek.ImportProcessEveryAcctLine = False
        Me.qgrdWeek.ImportRemoveHeader = True
        Me.qgrdWeek.InterceptTabs = True
        Me.qgrdWeek.JustCalculateNoOfPages = False
        Me.qgrdWeek.Location = New System.Drawing.Point(12, 108)
        Me.qgrdWeek.Name = "qgrdWeek"
        Me.qgrdWeek.Persistence = False
        Me.qgrdWeek.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdWeek.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.qgrdWeek.RowHeight = 22
        Me.qgrdWeek.Size = New System.Drawing.Size(781, 315)
        Me.qgrdWeek.SmartCombo = False
        Me.qgrdWeek.TabIndex = 185
        Me.qgrdWeek.WordWrap = True
        '
        'colCode
        '
        Me.colCode.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.colCode.HeaderText = "TELTANOR Code"
        Me.colCode.Name = "colCode"
        Me.colCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSCSCode
        '
        Me.colSCSCode.HeaderText = "SCS Code"
        Me.colSCSCode.MaxInputLength = 16
        Me.colSCSCode.Name = "colSCSCode"
        Me.colSCSCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colExportDate
        '
        Me.colExportDate.HeaderText = "Export Date"
        Me.colExportDate.Name = "colExportDate"
        Me.colExportDate.ReadOnly = True
        Me.colExportDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colExportTime
        '
        Me.colExportTime.AllowPromptAsInput = False
        Me.colExportTime.HeaderText = "Export Time"
        Me.colExportTime.Mask = "##:##:##.##"
        Me.colExportTime.Name = "colExportTime"
        Me.colExportTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colExportTime.ReadOnly = True
        Me.colExportTime.ResetOnPrompt = False
        Me.colExportTime.ResetOnSpace = True
        Me.colExportTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colExportTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colAuditDate
        '
        Me.colAuditDate.HeaderText = "Audit Date"
        Me.colAuditDate.Name = "colAuditDate"
        Me.colAuditDate.ReadOnly = True
        Me.colAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colAuditTime
        '
        Me.colAuditTime.AllowPromptAsInput = False
        Me.colAuditTime.HeaderText = "Audit Time"
        Me.colAuditTime.Mask = "##:##:##.##"
        Me.colAuditTime.Name = "colAuditTime"
        Me.colAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colAuditTime.ReadOnly = True
        Me.colAuditTime.ResetOnPrompt = False
        Me.colAuditTime.ResetOnSpace = True
        Me.colAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAuditTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colAuditID
        '
        Me.colAuditID.HeaderText = "Audit ID"
        Me.colAuditID.MaxInputLength = 9
        Me.colAuditID.Name = "colAuditID"
        Me.colAuditID.ReadOnly = True
        '
        'colCrossRefLineChanged
        '
        Me.colCrossRefLineChanged.HeaderText = "colLineChanged"
        Me.colCrossRefLineChanged.Name = "colCrossRefLineChanged"
        Me.colCrossRefLineChanged.ReadOnly = True
        Me.colCrossRefLineChanged.Visible = False
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.tsbAdd, Me.tsbDelete, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(805, 31)
        Me.tsMain.TabIndex = 51
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(28, 28)
        Me.tsbSave.Text = "ToolStripButton1"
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
        Me.MenuStrip1.Size = New System.Drawing.Size(805, 24)
        Me.MenuStrip1.TabIndex = 50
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
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAdd, Me.tsmDelete, Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.ToolStripSeparator3, Me.tsmSortByCode, Me.tsmSortByName, Me.ToolStripSeparator9, Me.tsmPrintScreen, Me.ToolStripSeparator6})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        '
        'tsmSortByCode
        '
        Me.tsmSortByCode.Name = "tsmSortByCode"
        Me.tsmSortByCode.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tsmSortByCode.Size = New System.Drawing.Size(199, 22)
        Me.tsmSortByCode.Text = "Sort by Code"
        '
        'tsmSortByName
        '
        Me.tsmSortByName.Name = "tsmSortByName"
        Me.tsmSortByName.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmSortByName.Size = New System.Drawing.Size(199, 22)
        Me.tsmSortByName.Text = "Sort by Name"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(196, 6)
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
        'frmCrossReference
        '
        Me.ClientSize = New System.Drawing.Size(805, 448)
        Me.Controls.Add(Me.qcmbRecordType)
        Me.Controls.Add(Me.TeltanorLabel34)
        Me.Controls.Add(Me.qgrdWeek)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmCrossReference"
        Me.Text = "SCS Cross Reference Maintenance"
        CType(Me.qgrdWeek, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents qcmbRecordType As TELTANORComboBox
    Friend WithEvents TeltanorLabel34 As TELTANORLabel
    Friend WithEvents qgrdWeek As TELTANORGridNET
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSortByCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSortByName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents colCode As DataGridViewComboBoxColumn
    Friend WithEvents colSCSCode As DataGridViewTextBoxColumn
    Friend WithEvents colExportDate As TELTANORDateTimePicker2Column
    Friend WithEvents colExportTime As TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colStatus As DataGridViewComboBoxColumn
    Friend WithEvents colAuditDate As TELTANORDateTimePicker2Column
    Friend WithEvents colAuditTime As TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colAuditID As DataGridViewTextBoxColumn
    Friend WithEvents colCrossRefLineChanged As DataGridViewTextBoxColumn
End Class
