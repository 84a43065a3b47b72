Partial Class frmAuthMaint : Inherits VirtualMaintForm
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuthMaint))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbFindData = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdAuthorizationCodes = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colACCheckBox = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colACCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACEmpID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACEmpName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACReasonCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACStartTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colACExpDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACExpTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colACStatus = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colACAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACAddAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colACAddAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACChangeAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACChangeAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colACChangeAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACDelAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACDelAuditTime = New TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn()
        Me.colACDelAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACRecordChanged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.qcmbStatus = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtReason = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtLocation = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.mskSSN1 = New System.Windows.Forms.MaskedTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtEmpAccessID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtAuthCodeTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtAuthCodeFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbDistrict = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qcmbStatusChange = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.btnChangeSelected = New System.Windows.Forms.Button()
        Me.btnChangeAll = New System.Windows.Forms.Button()
        Me.btnUnselect = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        CType(Me.grdAuthorizationCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(959, 24)
        Me.MenuStrip1.TabIndex = 51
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
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.tsmAdd, Me.tsmDelete, Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.ToolStripSeparator3, Me.tsmPrintScreen, Me.ToolStripSeparator6})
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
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
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindData, Me.tsbSave, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.tsbAdd, Me.tsbDelete, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(959, 31)
        Me.tsMain.TabIndex = 52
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
        'grdAuthorizationCodes
        '
        Me.grdAuthorizationCodes.AllowAddNew = False
        Me.grdAuthorizationCodes.AllowUserToAddRows = False
        Me.grdAuthorizationCodes.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdAuthorizationCodes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAuthorizationCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAuthorizationCodes.AutoTabInReadOnlyCell = False
        Me.grdAuthorizationCodes.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdAuthorizationCodes.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthorizationCodes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdAuthorizationCodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAuthorizationCodes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colACCheckBox, Me.colACCode, Me.colACEmpID, Me.colACEmpName, Me.colACLocation, Me.colACReasonCode, Me.colACStartDate, Me.colACStartTime, Me.colACExpDate, Me.colACExpTime, Me.colACStatus, Me.colACAuditDate, Me.colACAddAuditTime, Me.colACAddAuditID, Me.colACChangeAuditDate, Me.colACChangeAuditTime, Me.colACChangeAuditID, Me.colACDelAuditDate, Me.colACDelAuditTime, Me.colACDelAuditID, Me.colACRecordChanged})
        Me.grdAuthorizationCodes.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthorizationCodes.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdAuthorizationCodes.Editable = True
        Me.grdAuthorizationCodes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAuthorizationCodes.FileSaveLocation = Nothing
        Me.grdAuthorizationCodes.GlobalGLDSYSDistrict = Nothing
        Me.grdAuthorizationCodes.GridBold = False
        Me.grdAuthorizationCodes.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAuthorizationCodes.GrowingCombo = False
        Me.grdAuthorizationCodes.HeaderBold = False
        Me.grdAuthorizationCodes.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAuthorizationCodes.ImportAllowFixedLengthFile = False
        Me.grdAuthorizationCodes.ImportAppendData = True
        Me.grdAuthorizationCodes.ImportBypassRowsWithDuplicateData = False
        Me.grdAuthorizationCodes.ImportColumns = 0
        Me.grdAuthorizationCodes.ImportFileLocation = Nothing
        Me.grdAuthorizationCodes.ImportFixedLengthFileFilter = ""
        Me.grdAuthorizationCodes.ImportFixedLengthFileFilterCol = -1
        Me.grdAuthorizationCodes.ImportMaximumRows = 10000
        Me.grdAuthorizationCodes.ImportProcessEveryAcctLine = False
        Me.grdAuthorizationCodes.ImportRemoveHeader = True
        Me.grdAuthorizationCodes.ImportReturnFixedLengthFileRow = False
        Me.grdAuthorizationCodes.InterceptTabs = True
        Me.grdAuthorizationCodes.JustCalculateNoOfPages = False
        Me.grdAuthorizationCodes.Location = New System.Drawing.Point(27, 205)
        Me.grdAuthorizationCodes.Name = "grdAuthorizationCodes"
        Me.grdAuthorizationCodes.Persistence = False
        Me.grdAuthorizationCodes.PresetNewAccountClassColumnWithWildCards = False
        Me.grdAuthorizationCodes.ProcessBackTabKeyPressed = False
        Me.grdAuthorizationCodes.RowHeadersWidth = 25
        Me.grdAuthorizationCodes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdAuthorizationCodes.RowHeight = 22
        Me.grdAuthorizationCodes.Size = New System.Drawing.Size(899, 259)
        Me.grdAuthorizationCodes.SmartCombo = False
        Me.grdAuthorizationCodes.TabIndex = 9
        Me.grdAuthorizationCodes.WordWrap = True
        '
        'colACCheckBox
        '
        Me.colACCheckBox.FalseValue = "0"
        Me.colACCheckBox.HeaderText = ""
        Me.colACCheckBox.Name = "colACCheckBox"
        Me.colACCheckBox.TrueValue = "1"
        Me.colACCheckBox.Width = 15
        '
        'colACCode
        '
        Me.colACCode.HeaderText = "Auth Code"
        Me.colACCode.MaxInputLength = 20
        Me.colACCode.Name = "colACCode"
        Me.colACCode.Width = 50
        '
        'colACEmpID
        '
        Me.colACEmpID.HeaderText = "Employee ID"
        Me.colACEmpID.MaxInputLength = 9
        Me.colACEmpID.MinimumWidth = 10
        Me.colACEmpID.Name = "colACEmpID"
        Me.colACEmpID.Width = 75
        '
        'colACEmpName
        '
        Me.colACEmpName.HeaderText = "Employee Name"
        Me.colACEmpName.MaxInputLength = 64
        Me.colACEmpName.Name = "colACEmpName"
        Me.colACEmpName.Width = 250
        '
        'colACLocation
        '
        Me.colACLocation.HeaderText = "Location"
        Me.colACLocation.MaxInputLength = 16
        Me.colACLocation.Name = "colACLocation"
        Me.colACLocation.Width = 75
        '
        'colACReasonCode
        '
        Me.colACReasonCode.HeaderText = "Reason Code"
        Me.colACReasonCode.MaxInputLength = 16
        Me.colACReasonCode.Name = "colACReasonCode"
        '
        'colACStartDate
        '
        Me.colACStartDate.HeaderText = "Start Date"
        Me.colACStartDate.Name = "colACStartDate"
        Me.colACStartDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colACStartTime
        '
        Me.colACStartTime.AllowPromptAsInput = False
        Me.colACStartTime.HeaderText = "Start Time"
        Me.colACStartTime.Mask = "##:##:##.##"
        Me.colACStartTime.Name = "colACStartTime"
        Me.colACStartTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colACStartTime.ResetOnPrompt = False
        Me.colACStartTime.ResetOnSpace = True
        '
        'colACExpDate
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colACExpDate.DefaultCellStyle = DataGridViewCellStyle4
        Me.colACExpDate.HeaderText = "Exp Date"
        Me.colACExpDate.Name = "colACExpDate"
        Me.colACExpDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colACExpDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colACExpTime
        '
        Me.colACExpTime.AllowPromptAsInput = False
        Me.colACExpTime.HeaderText = "Exp Time"
        Me.colACExpTime.Mask = "##:##:##.##"
        Me.colACExpTime.Name = "colACExpTime"
        Me.colACExpTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colACExpTime.ResetOnPrompt = False
        Me.colACExpTime.ResetOnSpace = True
        '
        'colACStatus
        '
        Me.colACStatus.HeaderText = "Status"
        Me.colACStatus.Name = "colACStatus"
        Me.colACStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colACStatus.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colACStatus.Width = 150
        '
        'colACAuditDate
        '
        Me.colACAuditDate.HeaderText = "Add Audit Date"
        Me.colACAuditDate.Name = "colACAuditDate"
        Me.colACAuditDate.ReadOnly = True
        Me.colACAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colACAddAuditTime
        '
        Me.colACAddAuditTime.AllowPromptAsInput = False
        Me.colACAddAuditTime.HeaderText = "Add Audit Time"
        Me.colACAddAuditTime.Mask = "##:##:##.##"
        Me.colACAddAuditTime.Name = "colACAddAuditTime"
        Me.colACAddAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colACAddAuditTime.ReadOnly = True
        Me.colACAddAuditTime.ResetOnPrompt = False
        Me.colACAddAuditTime.ResetOnSpace = True
        Me.colACAddAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colACAddAuditID
        '
        Me.colACAddAuditID.HeaderText = "Add Audit ID"
        Me.colACAddAuditID.Name = "colACAddAuditID"
        Me.colACAddAuditID.ReadOnly = True
        '
        'colACChangeAuditDate
        '
        Me.colACChangeAuditDate.HeaderText = "Change Audit Date"
        Me.colACChangeAuditDate.Name = "colACChangeAuditDate"
        Me.colACChangeAuditDate.ReadOnly = True
        Me.colACChangeAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colACChangeAuditTime
        '
        Me.colACChangeAuditTime.AllowPromptAsInput = False
        Me.colACChangeAuditTime.HeaderText = "Change Audit Time"
        Me.colACChangeAuditTime.Mask = "##:##:##.##"
        Me.colACChangeAuditTime.Name = "colACChangeAuditTime"
        Me.colACChangeAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colACChangeAuditTime.ReadOnly = True
        Me.colACChangeAuditTime.ResetOnPrompt = False
        Me.colACChangeAuditTime.ResetOnSpace = True
        Me.colACChangeAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colACChangeAuditTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colACChangeAuditID
        '
        Me.colACChangeAuditID.HeaderText = "Change Audit ID"
        Me.colACChangeAuditID.Name = "colACChangeAuditID"
        Me.colACChangeAuditID.ReadOnly = True
        '
        'colACDelAuditDate
        '
        Me.colACDelAuditDate.HeaderText = "Delete Audit Date"
        Me.colACDelAuditDate.Name = "colACDelAuditDate"
        Me.colACDelAuditDate.ReadOnly = True
        Me.colACDelAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colACDelAuditTime
        '
        Me.colACDelAuditTime.AllowPromptAsInput = False
        Me.colACDelAuditTime.HeaderText = "Delete Audit Time"
        Me.colACDelAuditTime.Mask = "##:##:##.##"
        Me.colACDelAuditTime.Name = "colACDelAuditTime"
        Me.colACDelAuditTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.colACDelAuditTime.ReadOnly = True
        Me.colACDelAuditTime.ResetOnPrompt = False
        Me.colACDelAuditTime.ResetOnSpace = True
        Me.colACDelAuditTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colACDelAuditTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colACDelAuditID
        '
        Me.colACDelAuditID.HeaderText = "Delete Audit ID"
        Me.colACDelAuditID.Name = "colACDelAuditID"
        Me.colACDelAuditID.ReadOnly = True
        '
        'colACRecordChanged
        '
        Me.colACRecordChanged.HeaderText = "Column1"
        Me.colACRecordChanged.Name = "colACRecordChanged"
        Me.colACRecordChanged.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.qcmbStatus)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel8)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel7)
        Me.GroupBox1.Controls.Add(Me.qtxtReason)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel6)
        Me.GroupBox1.Controls.Add(Me.qtxtLocation)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel4)
        Me.GroupBox1.Controls.Add(Me.mskSSN1)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel3)
        Me.GroupBox1.Controls.Add(Me.qtxtEmpAccessID)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel2)
        Me.GroupBox1.Controls.Add(Me.qtxtAuthCodeTo)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel1)
        Me.GroupBox1.Controls.Add(Me.qtxtAuthCodeFrom)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel5)
        Me.GroupBox1.Controls.Add(Me.qtxtYear)
        Me.GroupBox1.Controls.Add(Me.qcmbDistrict)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel34)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 79)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(926, 84)
        Me.GroupBox1.TabIndex = 212
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Terms"
        '
        'qcmbStatus
        '
        Me.qcmbStatus.AssociateLabel = Nothing
        Me.qcmbStatus.AssociateLabelAutoSize = False
        Me.qcmbStatus.AssociateLabelHighlightOnFocus = False
        Me.qcmbStatus.AssociateLabelPadding = 0
        Me.qcmbStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbStatus.AssociateLabelText = Nothing
        Me.qcmbStatus.BackColor = System.Drawing.Color.White
        Me.qcmbStatus.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbStatus.Editable = True
        Me.qcmbStatus.FormattingEnabled = True
        Me.qcmbStatus.GrowOnGotFocus = False
        Me.qcmbStatus.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.[True]
        Me.qcmbStatus.HasAssociateLabel = False
        Me.qcmbStatus.IsMasterFile = False
        Me.qcmbStatus.Location = New System.Drawing.Point(797, 45)
        Me.qcmbStatus.Name = "qcmbStatus"
        Me.qcmbStatus.Size = New System.Drawing.Size(106, 21)
        Me.qcmbStatus.TabIndex = 220
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(749, 48)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(40, RecordsPassed)
        Me.TeltanorLabel8.TabIndex = 229
        Me.TeltanorLabel8.Text = "Status:"
        Me.TeltanorLabel8.WillDrawBorder = True
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(532, 48)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(47, RecordsPassed)
        Me.TeltanorLabel7.TabIndex = 228
        Me.TeltanorLabel7.Text = "Reason:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'qtxtReason
        '
        Me.qtxtReason.AllowNegativeNumbers = False
        Me.qtxtReason.AssociateLabel = Nothing
        Me.qtxtReason.AssociateLabelAutoSize = False
        Me.qtxtReason.AssociateLabelHighlightOnFocus = False
        Me.qtxtReason.AssociateLabelPadding = 0
        Me.qtxtReason.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtReason.AssociateLabelText = Nothing
        Me.qtxtReason.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReason.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReason.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtReason.ChangeBackColorOnFocus = True
        Me.qtxtReason.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeForm
        Me.qtxtReason.Editable = True
        Me.qtxtReason.EnforceLowerCase = False
        Me.qtxtReason.EnforceNormalCase = False
        Me.qtxtReason.EnforceUpperCase = False
        Me.qtxtReason.HasAssociateLabel = False
        Me.qtxtReason.Location = New System.Drawing.Point(600, 45)
        Me.qtxtReason.MaxLength = 16
        Me.qtxtReason.MoneyPrecision = 2
        Me.qtxtReason.Name = "qtxtReason"
        Me.qtxtReason.Size = New System.Drawing.Size(136, 20)
        Me.qtxtReason.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtReason.StripTabsFromClipboardText = True
        Me.qtxtReason.TabIndex = 219
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(335, 48)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(51, RecordsPassed)
        Me.TeltanorLabel6.TabIndex = 227
        Me.TeltanorLabel6.Text = "Location:"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'qtxtLocation
        '
        Me.qtxtLocation.AllowNegativeNumbers = False
        Me.qtxtLocation.AssociateLabel = Nothing
        Me.qtxtLocation.AssociateLabelAutoSize = False
        Me.qtxtLocation.AssociateLabelHighlightOnFocus = False
        Me.qtxtLocation.AssociateLabelPadding = 0
        Me.qtxtLocation.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtLocation.AssociateLabelText = Nothing
        Me.qtxtLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLocation.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLocation.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtLocation.ChangeBackColorOnFocus = True
        Me.qtxtLocation.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeForm
        Me.qtxtLocation.Editable = True
        Me.qtxtLocation.EnforceLowerCase = False
        Me.qtxtLocation.EnforceNormalCase = False
        Me.qtxtLocation.EnforceUpperCase = False
        Me.qtxtLocation.HasAssociateLabel = False
        Me.qtxtLocation.Location = New System.Drawing.Point(393, 45)
        Me.qtxtLocation.MaxLength = 16
        Me.qtxtLocation.MoneyPrecision = 2
        Me.qtxtLocation.Name = "qtxtLocation"
        Me.qtxtLocation.Size = New System.Drawing.Size(136, 20)
        Me.qtxtLocation.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtLocation.StripTabsFromClipboardText = True
        Me.qtxtLocation.TabIndex = 218
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(179, 48)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(32, RecordsPassed)
        Me.TeltanorLabel4.TabIndex = 226
        Me.TeltanorLabel4.Text = "SSN:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'mskSSN1
        '
        Me.mskSSN1.Location = New System.Drawing.Point(232, 45)
        Me.mskSSN1.Mask = "000-00-0000"
        Me.mskSSN1.Name = "mskSSN1"
        Me.mskSSN1.Size = New System.Drawing.Size(74, 20)
        Me.mskSSN1.TabIndex = 217
        Me.mskSSN1.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(12, 48)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(83, RecordsPassed)
        Me.TeltanorLabel3.TabIndex = 225
        Me.TeltanorLabel3.Text = "Emp Access ID:"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'qtxtEmpAccessID
        '
        Me.qtxtEmpAccessID.AllowNegativeNumbers = False
        Me.qtxtEmpAccessID.AssociateLabel = Nothing
        Me.qtxtEmpAccessID.AssociateLabelAutoSize = False
        Me.qtxtEmpAccessID.AssociateLabelHighlightOnFocus = False
        Me.qtxtEmpAccessID.AssociateLabelPadding = 0
        Me.qtxtEmpAccessID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtEmpAccessID.AssociateLabelText = Nothing
        Me.qtxtEmpAccessID.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpAccessID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpAccessID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtEmpAccessID.ChangeBackColorOnFocus = True
        Me.qtxtEmpAccessID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeForm
        Me.qtxtEmpAccessID.Editable = True
        Me.qtxtEmpAccessID.EnforceLowerCase = False
        Me.qtxtEmpAccessID.EnforceNormalCase = False
        Me.qtxtEmpAccessID.EnforceUpperCase = False
        Me.qtxtEmpAccessID.HasAssociateLabel = False
        Me.qtxtEmpAccessID.Location = New System.Drawing.Point(101, 45)
        Me.qtxtEmpAccessID.MaxLength = 9
        Me.qtxtEmpAccessID.MoneyPrecision = 2
        Me.qtxtEmpAccessID.Name = "qtxtEmpAccessID"
        Me.qtxtEmpAccessID.Size = New System.Drawing.Size(74, 20)
        Me.qtxtEmpAccessID.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtEmpAccessID.StripTabsFromClipboardText = True
        Me.qtxtEmpAccessID.TabIndex = 216
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(677, 21)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(23, RecordsPassed)
        Me.TeltanorLabel2.TabIndex = 224
        Me.TeltanorLabel2.Text = "To:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'qtxtAuthCodeTo
        '
        Me.qtxtAuthCodeTo.AllowNegativeNumbers = False
        Me.qtxtAuthCodeTo.AssociateLabel = Nothing
        Me.qtxtAuthCodeTo.AssociateLabelAutoSize = False
        Me.qtxtAuthCodeTo.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuthCodeTo.AssociateLabelPadding = 0
        Me.qtxtAuthCodeTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtAuthCodeTo.AssociateLabelText = Nothing
        Me.qtxtAuthCodeTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthCodeTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthCodeTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuthCodeTo.ChangeBackColorOnFocus = True
        Me.qtxtAuthCodeTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeForm
        Me.qtxtAuthCodeTo.Editable = True
        Me.qtxtAuthCodeTo.EnforceLowerCase = False
        Me.qtxtAuthCodeTo.EnforceNormalCase = False
        Me.qtxtAuthCodeTo.EnforceUpperCase = False
        Me.qtxtAuthCodeTo.HasAssociateLabel = False
        Me.qtxtAuthCodeTo.Location = New System.Drawing.Point(706, 19)
        Me.qtxtAuthCodeTo.MaxLength = 20
        Me.qtxtAuthCodeTo.MoneyPrecision = 2
        Me.qtxtAuthCodeTo.Name = "qtxtAuthCodeTo"
        Me.qtxtAuthCodeTo.Size = New System.Drawing.Size(136, 20)
        Me.qtxtAuthCodeTo.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtAuthCodeTo.StripTabsFromClipboardText = True
        Me.qtxtAuthCodeTo.TabIndex = 215
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(443, 21)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(86, RecordsPassed)
        Me.TeltanorLabel1.TabIndex = 223
        Me.TeltanorLabel1.Text = "Auth Code: From"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qtxtAuthCodeFrom
        '
        Me.qtxtAuthCodeFrom.AllowNegativeNumbers = False
        Me.qtxtAuthCodeFrom.AssociateLabel = Nothing
        Me.qtxtAuthCodeFrom.AssociateLabelAutoSize = False
        Me.qtxtAuthCodeFrom.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuthCodeFrom.AssociateLabelPadding = 0
        Me.qtxtAuthCodeFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtAuthCodeFrom.AssociateLabelText = Nothing
        Me.qtxtAuthCodeFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthCodeFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthCodeFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuthCodeFrom.ChangeBackColorOnFocus = True
        Me.qtxtAuthCodeFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeForm
        Me.qtxtAuthCodeFrom.Editable = True
        Me.qtxtAuthCodeFrom.EnforceLowerCase = False
        Me.qtxtAuthCodeFrom.EnforceNormalCase = False
        Me.qtxtAuthCodeFrom.EnforceUpperCase = False
        Me.qtxtAuthCodeFrom.HasAssociateLabel = False
        Me.qtxtAuthCodeFrom.Location = New System.Drawing.Point(535, 18)
        Me.qtxtAuthCodeFrom.MaxLength = 20
        Me.qtxtAuthCodeFrom.MoneyPrecision = 2
        Me.qtxtAuthCodeFrom.Name = "qtxtAuthCodeFrom"
        Me.qtxtAuthCodeFrom.Size = New System.Drawing.Size(136, 20)
        Me.qtxtAuthCodeFrom.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtAuthCodeFrom.StripTabsFromClipboardText = True
        Me.qtxtAuthCodeFrom.TabIndex = 214
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(354, 21)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(32, RecordsPassed)
        Me.TeltanorLabel5.TabIndex = 222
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
        Me.qtxtYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeForm
        Me.qtxtYear.Editable = True
        Me.qtxtYear.EnforceLowerCase = False
        Me.qtxtYear.EnforceNormalCase = False
        Me.qtxtYear.EnforceUpperCase = False
        Me.qtxtYear.HasAssociateLabel = False
        Me.qtxtYear.Location = New System.Drawing.Point(392, 18)
        Me.qtxtYear.MaxLength = 4
        Me.qtxtYear.MoneyPrecision = 2
        Me.qtxtYear.Name = "qtxtYear"
        Me.qtxtYear.Size = New System.Drawing.Size(45, 20)
        Me.qtxtYear.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtYear.StripTabsFromClipboardText = True
        Me.qtxtYear.TabIndex = 213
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
        Me.qcmbDistrict.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.[True]
        Me.qcmbDistrict.HasAssociateLabel = False
        Me.qcmbDistrict.IsMasterFile = False
        Me.qcmbDistrict.Location = New System.Drawing.Point(101, 18)
        Me.qcmbDistrict.Name = "qcmbDistrict"
        Me.qcmbDistrict.Size = New System.Drawing.Size(241, 21)
        Me.qcmbDistrict.TabIndex = 212
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = 1.3!
        Me.TeltanorLabel34.Location = New System.Drawing.Point(53, 21)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(42, RecordsPassed)
        Me.TeltanorLabel34.TabIndex = 221
        Me.TeltanorLabel34.Text = "District:"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'qcmbStatusChange
        '
        Me.qcmbStatusChange.AssociateLabel = Nothing
        Me.qcmbStatusChange.AssociateLabelAutoSize = False
        Me.qcmbStatusChange.AssociateLabelHighlightOnFocus = False
        Me.qcmbStatusChange.AssociateLabelPadding = 0
        Me.qcmbStatusChange.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcmbStatusChange.AssociateLabelText = Nothing
        Me.qcmbStatusChange.BackColor = System.Drawing.Color.White
        Me.qcmbStatusChange.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbStatusChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbStatusChange.Editable = True
        Me.qcmbStatusChange.FormattingEnabled = True
        Me.qcmbStatusChange.GrowOnGotFocus = False
        Me.qcmbStatusChange.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.[True]
        Me.qcmbStatusChange.HasAssociateLabel = False
        Me.qcmbStatusChange.IsMasterFile = False
        Me.qcmbStatusChange.Location = New System.Drawing.Point(406, 178)
        Me.qcmbStatusChange.Name = "qcmbStatusChange"
        Me.qcmbStatusChange.Size = New System.Drawing.Size(376, 21)
        Me.qcmbStatusChange.TabIndex = 230
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(358, 181)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(40, RecordsPassed)
        Me.TeltanorLabel9.TabIndex = 231
        Me.TeltanorLabel9.Text = "Status:"
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'btnChangeSelected
        '
        Me.btnChangeSelected.Location = New System.Drawing.Point(27, 176)
        Me.btnChangeSelected.Name = "btnChangeSelected"
        Me.btnChangeSelected.Size = New System.Drawing.Size(102, 23)
        Me.btnChangeSelected.TabIndex = 232
        Me.btnChangeSelected.Text = "Change Selected"
        Me.btnChangeSelected.UseVisualStyleBackColor = True
        '
        'btnChangeAll
        '
        Me.btnChangeAll.Location = New System.Drawing.Point(135, 176)
        Me.btnChangeAll.Name = "btnChangeAll"
        Me.btnChangeAll.Size = New System.Drawing.Size(102, 23)
        Me.btnChangeAll.TabIndex = 233
        Me.btnChangeAll.Text = "Select All"
        Me.btnChangeAll.UseVisualStyleBackColor = True
        '
        'btnUnselect
        '
        Me.btnUnselect.Location = New System.Drawing.Point(244, 176)
        Me.btnUnselect.Name = "btnUnselect"
        Me.btnUnselect.Size = New System.Drawing.Size(102, 23)
        Me.btnUnselect.TabIndex = 234
        Me.btnUnselect.Text = "Unselect All"
        Me.btnUnselect.UseVisualStyleBackColor = True
        '
        'frmAuthMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 494)
        Me.Controls.Add(Me.btnUnselect)
        Me.Controls.Add(Me.btnChangeAll)
        Me.Controls.Add(Me.btnChangeSelected)
        Me.Controls.Add(Me.qcmbStatusChange)
        Me.Controls.Add(Me.TeltanorLabel9)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grdAuthorizationCodes)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MinimumSize = New System.Drawing.Size(940, 335)
        Me.Name = "frmAuthMaint"
        Me.Text = "Authorization Code Maintenance"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        CType(Me.grdAuthorizationCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
