<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSTT020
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSTT020))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbFindData = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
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
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.qgrdWeek = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.qcmbDistrict = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBatchNumber = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.colRecordType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRecordCommand = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colRecordNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRecSeqNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDistrict = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colYear = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJobNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJobStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colJobEndDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colJobStatus = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colEmpStartTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colEmpEndTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colJobDayofWeek = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmpJobDuration = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubStartTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colSubEndTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colSubTimeWorked = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmpAccessID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmpExtID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmpSSN = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colEmpName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClassCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClassDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJobCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJobLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocationName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReasonCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReasonName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAbsenceCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCalendarCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBudgetCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAccount = New TELTANORSystem.GUI.Controls.TELTANORAccountClassColumn()
        Me.colSubstituteAccessID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubstituteExternalID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubstituteSSN = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colSubstituteName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubstituteLevel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubstitutePayRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubstituteAcceptDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colSubstituteAcceptTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colSubstituteCallbackNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecificSubAccessID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecificSubName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChangeAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colChangeAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colChangeAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChangeAuditType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVerifyAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colVerifyAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colVerifyAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVerifyAuditType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCreateAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colCreateAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colCreateAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCreateAuditType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubstituteStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClassPayRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExportDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colExportTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubConsecutiveDays = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubConsecutiveStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImportStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colABSFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPayFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeleteBudgetCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUpdateStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLineChanged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.qgrdWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindData, Me.tsbSave, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(828, 31)
        Me.tsMain.TabIndex = 7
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
        Me.MenuStrip1.Size = New System.Drawing.Size(828, 24)
        Me.MenuStrip1.TabIndex = 6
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
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.tsmPrintScreen, Me.ToolStripSeparator6})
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.qgrdWeek.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdWeek.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRecordType, Me.colRecordCommand, Me.colRecordNumber, Me.colBatchNumber, Me.colRecSeqNum, Me.colDistrict, Me.colYear, Me.colJobNumber, Me.colJobStartDate, Me.colJobEndDate, Me.colJobStatus, Me.colEmpStartTime, Me.colEmpEndTime, Me.colJobDayofWeek, Me.colEmpJobDuration, Me.colSubStartTime, Me.colSubEndTime, Me.colSubTimeWorked, Me.colEmpAccessID, Me.colEmpExtID, Me.colEmpSSN, Me.colEmpName, Me.colClassCode, Me.colClassDesc, Me.colJobCode, Me.colJobLocation, Me.colLocationName, Me.colReasonCode, Me.colReasonName, Me.colAbsenceCode, Me.colCalendarCode, Me.colBudgetCode, Me.colAccount, Me.colSubstituteAccessID, Me.colSubstituteExternalID, Me.colSubstituteSSN, Me.colSubstituteName, Me.colSubstituteLevel, Me.colSubstitutePayRate, Me.colSubstituteAcceptDate, Me.colSubstituteAcceptTime, Me.colSubstituteCallbackNo, Me.colSpecificSubAccessID, Me.colSpecificSubName, Me.colChangeAuditDate, Me.colChangeAuditTime, Me.colChangeAuditID, Me.colChangeAuditType, Me.colVerifyAuditDate, Me.colVerifyAuditTime, Me.colVerifyAuditID, Me.colVerifyAuditType, Me.colCreateAuditDate, Me.colCreateAuditTime, Me.colCreateAuditID, Me.colCreateAuditType, Me.colSubstituteStatus, Me.colClassPayRate, Me.colExportDate, Me.colExportTime, Me.colSubConsecutiveDays, Me.colSubConsecutiveStart, Me.colImportStatus, Me.colABSFlag, Me.colPayFlag, Me.colDeleteBudgetCode, Me.colUpdateStatus, Me.colLineChanged})
        Me.qgrdWeek.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DefaultType
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.DefaultCellStyle = DataGridViewCellStyle3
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
        Me.qgrdWeek.ImportColumns = CType(0, Short)
        Me.qgrdWeek.ImportFileLocation = Nothing
        Me.qgrdWeek.ImportMaximumRows = CType(10000, Integer)
        Me.qgrdWeek.ImportProcessEveryAcctLine = False
        Me.qgrdWeek.ImportRemoveHeader = True
        Me.qgrdWeek.InterceptTabs = True
        Me.qgrdWeek.JustCalculateNoOfPages = False
        Me.qgrdWeek.Location = New System.Drawing.Point(12, 117)
        Me.qgrdWeek.Name = "qgrdWeek"
        Me.qgrdWeek.Persistence = False
        Me.qgrdWeek.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdWeek.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdWeek.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.qgrdWeek.RowHeight = 22
        Me.qgrdWeek.Size = New System.Drawing.Size(810, 297)
        Me.qgrdWeek.SmartCombo = False
        Me.qgrdWeek.TabIndex = 8
        Me.qgrdWeek.WordWrap = True
        '
        'qcmbDistrict
        '
        Me.qcmbDistrict.AssociateLabel = Nothing
        Me.qcmbDistrict.AssociateLabelAutoSize = False
        Me.qcmbDistrict.AssociateLabelHighlightOnFocus = False
        Me.qcmbDistrict.AssociateLabelPadding = 0
        Me.qcmbDistrict.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbDistrict.AssociateLabelText = Nothing
        Me.qcmbDistrict.BackColor = System.Drawing.Color.White
        Me.qcmbDistrict.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbDistrict.Editable = True
        Me.qcmbDistrict.FormattingEnabled = True
        Me.qcmbDistrict.GrowOnGotFocus = False
        Me.qcmbDistrict.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.RightShrink
        Me.qcmbDistrict.HasAssociateLabel = False
        Me.qcmbDistrict.IsMasterFile = False
        Me.qcmbDistrict.Location = New System.Drawing.Point(107, 90)
        Me.qcmbDistrict.Name = "qcmbDistrict"
        Me.qcmbDistrict.Size = New System.Drawing.Size(241, 21)
        Me.qcmbDistrict.TabIndex = 179
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = 1.3!
        Me.TeltanorLabel34.Location = New System.Drawing.Point(59, 93)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(42, 13)
        Me.TeltanorLabel34.TabIndex = 180
        Me.TeltanorLabel34.Text = "District:"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(360, 93)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel5.TabIndex = 182
        Me.TeltanorLabel5.Text = "Year:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'qtxtYear
        '
        Me.qtxtYear.AllowNegativeNumbers = False
        Me.qtxtYear.AssociateLabel = Nothing
        Me.qtxtYear.AssociateLabelAutoSize = False
        Me.qtxtYear.AssociateLabelHighlightOnFocus = False
        Me.qtxtYear.AssociateLabelPadding = 0
        Me.qtxtYear.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtYear.AssociateLabelText = Nothing
        Me.qtxtYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtYear.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtYear.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtYear.ChangeBackColorOnFocus = True
        Me.qtxtYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.LeftNumeric
        Me.qtxtYear.Editable = True
        Me.qtxtYear.EnforceLowerCase = False
        Me.qtxtYear.EnforceNormalCase = False
        Me.qtxtYear.EnforceUpperCase = False
        Me.qtxtYear.HasAssociateLabel = False
        Me.qtxtYear.Location = New System.Drawing.Point(398, 90)
        Me.qtxtYear.MaxLength = 4
        Me.qtxtYear.MoneyPrecision = 2
        Me.qtxtYear.Name = "qtxtYear"
        Me.qtxtYear.Size = New System.Drawing.Size(45, 20)
        Me.qtxtYear.TabIndex = 181
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(449, 93)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(78, 13)
        Me.TeltanorLabel1.TabIndex = 184
        Me.TeltanorLabel1.Text = "Batch Number:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qtxtBatchNumber
        '
        Me.qtxtBatchNumber.AllowNegativeNumbers = False
        Me.qtxtBatchNumber.AssociateLabel = Nothing
        Me.qtxtBatchNumber.AssociateLabelAutoSize = False
        Me.qtxtBatchNumber.AssociateLabelHighlightOnFocus = False
        Me.qtxtBatchNumber.AssociateLabelPadding = 0
        Me.qtxtBatchNumber.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtBatchNumber.AssociateLabelText = Nothing
        Me.qtxtBatchNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatchNumber.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatchNumber.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBatchNumber.ChangeBackColorOnFocus = True
        Me.qtxtBatchNumber.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.LeftNumeric
        Me.qtxtBatchNumber.Editable = True
        Me.qtxtBatchNumber.EnforceLowerCase = False
        Me.qtxtBatchNumber.EnforceNormalCase = False
        Me.qtxtBatchNumber.EnforceUpperCase = False
        Me.qtxtBatchNumber.HasAssociateLabel = False
        Me.qtxtBatchNumber.Location = New System.Drawing.Point(533, 90)
        Me.qtxtBatchNumber.MaxLength = 8
        Me.qtxtBatchNumber.MoneyPrecision = 2
        Me.qtxtBatchNumber.Name = "qtxtBatchNumber"
        Me.qtxtBatchNumber.Size = New System.Drawing.Size(76, 20)
        Me.qtxtBatchNumber.TabIndex = 183
        '
        'BackgroundWorker1
        '
        '
        'colRecordType
        '
        Me.colRecordType.HeaderText = "Record Type"
        Me.colRecordType.MaxInputLength = 1
        Me.colRecordType.Name = "colRecordType"
        Me.colRecordType.ReadOnly = True
        Me.colRecordType.Visible = False
        '
        'colRecordCommand
        '
        Me.colRecordCommand.HeaderText = "Record Command"
        Me.colRecordCommand.Name = "colRecordCommand"
        Me.colRecordCommand.ReadOnly = True
        '
        'colRecordNumber
        '
        Me.colRecordNumber.HeaderText = "Record Number"
        Me.colRecordNumber.MaxInputLength = 1
        Me.colRecordNumber.Name = "colRecordNumber"
        Me.colRecordNumber.ReadOnly = True
        Me.colRecordNumber.Visible = False
        '
        'colBatchNumber
        '
        Me.colBatchNumber.HeaderText = "Batch Number"
        Me.colBatchNumber.MaxInputLength = 8
        Me.colBatchNumber.Name = "colBatchNumber"
        Me.colBatchNumber.ReadOnly = True
        '
        'colRecSeqNum
        '
        Me.colRecSeqNum.HeaderText = "Record Sequence"
        Me.colRecSeqNum.MaxInputLength = 4
        Me.colRecSeqNum.Name = "colRecSeqNum"
        Me.colRecSeqNum.ReadOnly = True
        Me.colRecSeqNum.Visible = False
        '
        'colDistrict
        '
        Me.colDistrict.HeaderText = "District"
        Me.colDistrict.MaxInputLength = 3
        Me.colDistrict.Name = "colDistrict"
        Me.colDistrict.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDistrict.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDistrict.Visible = False
        '
        'colYear
        '
        Me.colYear.HeaderText = "Year"
        Me.colYear.MaxInputLength = 4
        Me.colYear.Name = "colYear"
        Me.colYear.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colYear.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colYear.Visible = False
        '
        'colJobNumber
        '
        Me.colJobNumber.HeaderText = "Job Number"
        Me.colJobNumber.MaxInputLength = 9
        Me.colJobNumber.Name = "colJobNumber"
        Me.colJobNumber.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colJobNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colJobStartDate
        '
        Me.colJobStartDate.HeaderText = "Job Start Date"
        Me.colJobStartDate.Name = "colJobStartDate"
        Me.colJobStartDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colJobEndDate
        '
        Me.colJobEndDate.HeaderText = "Job End Date"
        Me.colJobEndDate.Name = "colJobEndDate"
        Me.colJobEndDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colJobStatus
        '
        Me.colJobStatus.HeaderText = "Job Status"
        Me.colJobStatus.Name = "colJobStatus"
        '
        'colEmpStartTime
        '
        Me.colEmpStartTime.AllowPromptAsInput = False
        Me.colEmpStartTime.HeaderText = "Employee Start Time"
        Me.colEmpStartTime.Mask = "##:##:##.##"
        Me.colEmpStartTime.Name = "colEmpStartTime"
        Me.colEmpStartTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colEmpStartTime.ResetOnPrompt = False
        Me.colEmpStartTime.ResetOnSpace = True
        Me.colEmpStartTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEmpStartTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colEmpEndTime
        '
        Me.colEmpEndTime.AllowPromptAsInput = False
        Me.colEmpEndTime.HeaderText = "Employee End Time"
        Me.colEmpEndTime.Mask = "##:##:##.##"
        Me.colEmpEndTime.Name = "colEmpEndTime"
        Me.colEmpEndTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colEmpEndTime.ResetOnPrompt = False
        Me.colEmpEndTime.ResetOnSpace = True
        Me.colEmpEndTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEmpEndTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colJobDayofWeek
        '
        Me.colJobDayofWeek.HeaderText = "Job Day of Week"
        Me.colJobDayofWeek.MaxInputLength = 8
        Me.colJobDayofWeek.Name = "colJobDayofWeek"
        '
        'colEmpJobDuration
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colEmpJobDuration.DefaultCellStyle = DataGridViewCellStyle5
        Me.colEmpJobDuration.HeaderText = "Employee Job Duration"
        Me.colEmpJobDuration.MaxInputLength = 5
        Me.colEmpJobDuration.Name = "colEmpJobDuration"
        '
        'colSubStartTime
        '
        Me.colSubStartTime.AllowPromptAsInput = False
        Me.colSubStartTime.HeaderText = "Sub Start Time"
        Me.colSubStartTime.Mask = "##:##:##.##"
        Me.colSubStartTime.Name = "colSubStartTime"
        Me.colSubStartTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colSubStartTime.ResetOnPrompt = False
        Me.colSubStartTime.ResetOnSpace = True
        Me.colSubStartTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSubStartTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSubEndTime
        '
        Me.colSubEndTime.AllowPromptAsInput = False
        Me.colSubEndTime.HeaderText = "Sub End Time"
        Me.colSubEndTime.Mask = "##:##:##.##"
        Me.colSubEndTime.Name = "colSubEndTime"
        Me.colSubEndTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colSubEndTime.ResetOnPrompt = False
        Me.colSubEndTime.ResetOnSpace = True
        Me.colSubEndTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSubEndTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSubTimeWorked
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colSubTimeWorked.DefaultCellStyle = DataGridViewCellStyle6
        Me.colSubTimeWorked.HeaderText = "Sub Time Worked"
        Me.colSubTimeWorked.MaxInputLength = 4
        Me.colSubTimeWorked.Name = "colSubTimeWorked"
        '
        'colEmpAccessID
        '
        Me.colEmpAccessID.HeaderText = "Employee Access ID"
        Me.colEmpAccessID.MaxInputLength = 9
        Me.colEmpAccessID.Name = "colEmpAccessID"
        '
        'colEmpExtID
        '
        Me.colEmpExtID.HeaderText = "Employee External ID"
        Me.colEmpExtID.MaxInputLength = 16
        Me.colEmpExtID.Name = "colEmpExtID"
        '
        'colEmpSSN
        '
        Me.colEmpSSN.AllowPromptAsInput = False
        Me.colEmpSSN.HeaderText = "Employee SSN"
        Me.colEmpSSN.Mask = "###-##-####"
        Me.colEmpSSN.Name = "colEmpSSN"
        Me.colEmpSSN.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colEmpSSN.ResetOnPrompt = False
        Me.colEmpSSN.ResetOnSpace = True
        Me.colEmpSSN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEmpSSN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colEmpName
        '
        Me.colEmpName.HeaderText = "Employee Name"
        Me.colEmpName.MaxInputLength = 64
        Me.colEmpName.Name = "colEmpName"
        '
        'colClassCode
        '
        Me.colClassCode.HeaderText = "Class Code"
        Me.colClassCode.MaxInputLength = 16
        Me.colClassCode.Name = "colClassCode"
        '
        'colClassDesc
        '
        Me.colClassDesc.HeaderText = "Class Description"
        Me.colClassDesc.MaxInputLength = 64
        Me.colClassDesc.Name = "colClassDesc"
        '
        'colJobCode
        '
        Me.colJobCode.HeaderText = "Job Code"
        Me.colJobCode.MaxInputLength = 16
        Me.colJobCode.Name = "colJobCode"
        '
        'colJobLocation
        '
        Me.colJobLocation.HeaderText = "Job Location"
        Me.colJobLocation.MaxInputLength = 16
        Me.colJobLocation.Name = "colJobLocation"
        '
        'colLocationName
        '
        Me.colLocationName.HeaderText = "Location Name"
        Me.colLocationName.MaxInputLength = 64
        Me.colLocationName.Name = "colLocationName"
        '
        'colReasonCode
        '
        Me.colReasonCode.HeaderText = "Reason Code"
        Me.colReasonCode.MaxInputLength = 16
        Me.colReasonCode.Name = "colReasonCode"
        '
        'colReasonName
        '
        Me.colReasonName.HeaderText = "Reason Name"
        Me.colReasonName.MaxInputLength = 64
        Me.colReasonName.Name = "colReasonName"
        '
        'colAbsenceCode
        '
        Me.colAbsenceCode.HeaderText = "Absence Code"
        Me.colAbsenceCode.MaxInputLength = 8
        Me.colAbsenceCode.Name = "colAbsenceCode"
        '
        'colCalendarCode
        '
        Me.colCalendarCode.HeaderText = "Calendar Code"
        Me.colCalendarCode.MaxInputLength = 16
        Me.colCalendarCode.Name = "colCalendarCode"
        '
        'colBudgetCode
        '
        Me.colBudgetCode.HeaderText = "Budget Code"
        Me.colBudgetCode.MaxInputLength = 20
        Me.colBudgetCode.Name = "colBudgetCode"
        '
        'colAccount
        '
        Me.colAccount.HeaderText = "Account"
        Me.colAccount.Name = "colAccount"
        '
        'colSubstituteAccessID
        '
        Me.colSubstituteAccessID.HeaderText = "Substitute Access ID"
        Me.colSubstituteAccessID.MaxInputLength = 9
        Me.colSubstituteAccessID.Name = "colSubstituteAccessID"
        '
        'colSubstituteExternalID
        '
        Me.colSubstituteExternalID.HeaderText = "Substitute External ID"
        Me.colSubstituteExternalID.MaxInputLength = 16
        Me.colSubstituteExternalID.Name = "colSubstituteExternalID"
        '
        'colSubstituteSSN
        '
        Me.colSubstituteSSN.AllowPromptAsInput = False
        Me.colSubstituteSSN.HeaderText = "Substitute SSN"
        Me.colSubstituteSSN.Mask = "###-##-####"
        Me.colSubstituteSSN.Name = "colSubstituteSSN"
        Me.colSubstituteSSN.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colSubstituteSSN.ResetOnPrompt = False
        Me.colSubstituteSSN.ResetOnSpace = True
        Me.colSubstituteSSN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSubstituteSSN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSubstituteName
        '
        Me.colSubstituteName.HeaderText = "Substitute Name"
        Me.colSubstituteName.MaxInputLength = 64
        Me.colSubstituteName.Name = "colSubstituteName"
        '
        'colSubstituteLevel
        '
        Me.colSubstituteLevel.HeaderText = "Substitute Level"
        Me.colSubstituteLevel.MaxInputLength = 9
        Me.colSubstituteLevel.Name = "colSubstituteLevel"
        '
        'colSubstitutePayRate
        '
        Me.colSubstitutePayRate.HeaderText = "Substitute Pay Rate"
        Me.colSubstitutePayRate.MaxInputLength = 12
        Me.colSubstitutePayRate.Name = "colSubstitutePayRate"
        '
        'colSubstituteAcceptDate
        '
        Me.colSubstituteAcceptDate.HeaderText = "Substitute Accept Date"
        Me.colSubstituteAcceptDate.Name = "colSubstituteAcceptDate"
        Me.colSubstituteAcceptDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSubstituteAcceptDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSubstituteAcceptTime
        '
        Me.colSubstituteAcceptTime.AllowPromptAsInput = False
        Me.colSubstituteAcceptTime.HeaderText = "Substitute Accept Time"
        Me.colSubstituteAcceptTime.Mask = "##:##:##.##"
        Me.colSubstituteAcceptTime.Name = "colSubstituteAcceptTime"
        Me.colSubstituteAcceptTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colSubstituteAcceptTime.ResetOnPrompt = False
        Me.colSubstituteAcceptTime.ResetOnSpace = True
        Me.colSubstituteAcceptTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSubstituteAcceptTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colSubstituteCallbackNo
        '
        Me.colSubstituteCallbackNo.HeaderText = "Substitute Callback No"
        Me.colSubstituteCallbackNo.MaxInputLength = 11
        Me.colSubstituteCallbackNo.Name = "colSubstituteCallbackNo"
        '
        'colSpecificSubAccessID
        '
        Me.colSpecificSubAccessID.HeaderText = "Specific Sub Access ID"
        Me.colSpecificSubAccessID.MaxInputLength = 9
        Me.colSpecificSubAccessID.Name = "colSpecificSubAccessID"
        '
        'colSpecificSubName
        '
        Me.colSpecificSubName.HeaderText = "Specific Sub Name"
        Me.colSpecificSubName.MaxInputLength = 64
        Me.colSpecificSubName.Name = "colSpecificSubName"
        '
        'colChangeAuditDate
        '
        Me.colChangeAuditDate.HeaderText = "Change Audit Date"
        Me.colChangeAuditDate.Name = "colChangeAuditDate"
        Me.colChangeAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colChangeAuditTime
        '
        Me.colChangeAuditTime.AllowPromptAsInput = False
        Me.colChangeAuditTime.HeaderText = "Change Audit Time"
        Me.colChangeAuditTime.Mask = "##:##:##.##"
        Me.colChangeAuditTime.Name = "colChangeAuditTime"
        Me.colChangeAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colChangeAuditTime.ResetOnPrompt = False
        Me.colChangeAuditTime.ResetOnSpace = True
        Me.colChangeAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colChangeAuditTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colChangeAuditID
        '
        Me.colChangeAuditID.HeaderText = "Change Audit ID"
        Me.colChangeAuditID.MaxInputLength = 9
        Me.colChangeAuditID.Name = "colChangeAuditID"
        '
        'colChangeAuditType
        '
        Me.colChangeAuditType.HeaderText = "Change Audit Type"
        Me.colChangeAuditType.MaxInputLength = 1
        Me.colChangeAuditType.Name = "colChangeAuditType"
        '
        'colVerifyAuditDate
        '
        Me.colVerifyAuditDate.HeaderText = "Verify Audit Date"
        Me.colVerifyAuditDate.Name = "colVerifyAuditDate"
        Me.colVerifyAuditDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colVerifyAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colVerifyAuditTime
        '
        Me.colVerifyAuditTime.AllowPromptAsInput = False
        Me.colVerifyAuditTime.HeaderText = "Verify Audit Time"
        Me.colVerifyAuditTime.Mask = "##:##:##.##"
        Me.colVerifyAuditTime.Name = "colVerifyAuditTime"
        Me.colVerifyAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colVerifyAuditTime.ResetOnPrompt = False
        Me.colVerifyAuditTime.ResetOnSpace = True
        Me.colVerifyAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colVerifyAuditTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colVerifyAuditID
        '
        Me.colVerifyAuditID.HeaderText = "Verify Audit ID"
        Me.colVerifyAuditID.MaxInputLength = 9
        Me.colVerifyAuditID.Name = "colVerifyAuditID"
        '
        'colVerifyAuditType
        '
        Me.colVerifyAuditType.HeaderText = "Verify Audit Type"
        Me.colVerifyAuditType.MaxInputLength = 1
        Me.colVerifyAuditType.Name = "colVerifyAuditType"
        '
        'colCreateAuditDate
        '
        Me.colCreateAuditDate.HeaderText = "Create Audit Date"
        Me.colCreateAuditDate.Name = "colCreateAuditDate"
        Me.colCreateAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colCreateAuditTime
        '
        Me.colCreateAuditTime.AllowPromptAsInput = False
        Me.colCreateAuditTime.HeaderText = "Create Audit Time"
        Me.colCreateAuditTime.Mask = "##:##:##.##"
        Me.colCreateAuditTime.Name = "colCreateAuditTime"
        Me.colCreateAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colCreateAuditTime.ResetOnPrompt = False
        Me.colCreateAuditTime.ResetOnSpace = True
        Me.colCreateAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCreateAuditTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colCreateAuditID
        '
        Me.colCreateAuditID.HeaderText = "Create Audit ID"
        Me.colCreateAuditID.MaxInputLength = 9
        Me.colCreateAuditID.Name = "colCreateAuditID"
        '
        'colCreateAuditType
        '
        Me.colCreateAuditType.HeaderText = "Create Audit Type"
        Me.colCreateAuditType.MaxInputLength = 1
        Me.colCreateAuditType.Name = "colCreateAuditType"
        '
        'colSubstituteStatus
        '
        Me.colSubstituteStatus.HeaderText = "Substitute Status"
        Me.colSubstituteStatus.MaxInputLength = 25
        Me.colSubstituteStatus.Name = "colSubstituteStatus"
        '
        'colClassPayRate
        '
        Me.colClassPayRate.HeaderText = "Class Pay Rate"
        Me.colClassPayRate.MaxInputLength = 10
        Me.colClassPayRate.Name = "colClassPayRate"
        '
        'colExportDate
        '
        Me.colExportDate.HeaderText = "Export Date"
        Me.colExportDate.Name = "colExportDate"
        Me.colExportDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colExportTime
        '
        Me.colExportTime.HeaderText = "Export Time"
        Me.colExportTime.Name = "colExportTime"
        '
        'colSubConsecutiveDays
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.colSubConsecutiveDays.DefaultCellStyle = DataGridViewCellStyle7
        Me.colSubConsecutiveDays.HeaderText = "Sub Consecutive Days"
        Me.colSubConsecutiveDays.MaxInputLength = 3
        Me.colSubConsecutiveDays.Name = "colSubConsecutiveDays"
        '
        'colSubConsecutiveStart
        '
        Me.colSubConsecutiveStart.HeaderText = "Sub Consecutive Start"
        Me.colSubConsecutiveStart.Name = "colSubConsecutiveStart"
        '
        'colImportStatus
        '
        Me.colImportStatus.HeaderText = "Import Status"
        Me.colImportStatus.MaxInputLength = 1
        Me.colImportStatus.Name = "colImportStatus"
        '
        'colABSFlag
        '
        Me.colABSFlag.HeaderText = "ABS Flag"
        Me.colABSFlag.MaxInputLength = 1
        Me.colABSFlag.Name = "colABSFlag"
        Me.colABSFlag.ReadOnly = True
        '
        'colPayFlag
        '
        Me.colPayFlag.HeaderText = "Pay Flag"
        Me.colPayFlag.MaxInputLength = 1
        Me.colPayFlag.Name = "colPayFlag"
        Me.colPayFlag.ReadOnly = True
        '
        'colDeleteBudgetCode
        '
        Me.colDeleteBudgetCode.HeaderText = "Delete Budget Code"
        Me.colDeleteBudgetCode.MaxInputLength = 1
        Me.colDeleteBudgetCode.Name = "colDeleteBudgetCode"
        Me.colDeleteBudgetCode.ReadOnly = True
        '
        'colUpdateStatus
        '
        Me.colUpdateStatus.HeaderText = "Update Status"
        Me.colUpdateStatus.Name = "colUpdateStatus"
        Me.colUpdateStatus.ReadOnly = True
        '
        'colLineChanged
        '
        Me.colLineChanged.HeaderText = "colLineChanged"
        Me.colLineChanged.Name = "colLineChanged"
        Me.colLineChanged.ReadOnly = True
        Me.colLineChanged.Visible = False
        '
        'frmSTT020
        '
        Me.ClientSize = New System.Drawing.Size(828, 442)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qtxtBatchNumber)
        Me.Controls.Add(Me.TeltanorLabel5)
        Me.Controls.Add(Me.qtxtYear)
        Me.Controls.Add(Me.qcmbDistrict)
        Me.Controls.Add(Me.TeltanorLabel34)
        Me.Controls.Add(Me.qgrdWeek)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmSTT020"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.qgrdWeek, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFindData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents qgrdWeek As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qcmbDistrict As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel34 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtYear As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBatchNumber As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents colRecordType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRecordCommand As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colRecordNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatchNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRecSeqNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDistrict As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colYear As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJobNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJobStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colJobEndDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colJobStatus As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colEmpStartTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colEmpEndTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colJobDayofWeek As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmpJobDuration As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubStartTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colSubEndTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colSubTimeWorked As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmpAccessID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmpExtID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmpSSN As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colEmpName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClassCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClassDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJobCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJobLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReasonCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReasonName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAbsenceCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCalendarCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBudgetCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAccount As TELTANORSystem.GUI.Controls.TELTANORAccountClassColumn
    Friend WithEvents colSubstituteAccessID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubstituteExternalID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubstituteSSN As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colSubstituteName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubstituteLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubstitutePayRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubstituteAcceptDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colSubstituteAcceptTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colSubstituteCallbackNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpecificSubAccessID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpecificSubName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colChangeAuditDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colChangeAuditTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colChangeAuditID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colChangeAuditType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVerifyAuditDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colVerifyAuditTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colVerifyAuditID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVerifyAuditType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCreateAuditDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colCreateAuditTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colCreateAuditID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCreateAuditType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubstituteStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClassPayRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExportDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colExportTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubConsecutiveDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubConsecutiveStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImportStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colABSFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPayFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDeleteBudgetCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUpdateStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLineChanged As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
