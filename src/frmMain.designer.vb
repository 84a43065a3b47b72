Partial Class frmMain
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEmployeeSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAutoActionLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddFrom = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmInspect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGridRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSelectHighlighted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSelect = New System.Windows.Forms.ToolStripButton()
        Me.tsbInspect = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddFrom = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGridRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.tsStatus = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspStatus = New System.Windows.Forms.ToolStripProgressBar()
        Me.tspOption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslMode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stStatus = New System.Windows.Forms.StatusStrip()
        Me.tslUserSec = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeMain = New System.Windows.Forms.TreeView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkAddToGrid = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.picAddListToGrid = New System.Windows.Forms.PictureBox()
        Me.picDeleteRecentlyViewedList = New System.Windows.Forms.PictureBox()
        Me.cmbRecentlyViewed1 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorCommandButton2 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.TeltanorCommandButton1 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDistricts = New System.Windows.Forms.ComboBox()
        Me.lblExtRefCaption = New System.Windows.Forms.Label()
        Me.lblSSNCaption = New System.Windows.Forms.Label()
        Me.chkTerminated = New System.Windows.Forms.CheckBox()
        Me.tabSearch = New System.Windows.Forms.TabControl()
        Me.tpSSN = New System.Windows.Forms.TabPage()
        Me.mskSSN = New System.Windows.Forms.MaskedTextBox()
        Me.tpExtRef = New System.Windows.Forms.TabPage()
        Me.txtExtRef = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.tpName = New System.Windows.Forms.TabPage()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.imgToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdEmpMaint = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.grdEmpMaintSSN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdEmpMaintName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdEmpMaintStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdEmpMaintAccessID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdAuthorizationCodes = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colACCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACEmpID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACReasonCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colACStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACExpDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colACStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdCrossReference = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colCrossRefType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefTELTANORCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefSCSCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefExportDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colCrossRefExportTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colCrossRefAuditTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefRec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCrossRefDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qgrdLocations = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAbbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuditDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column()
        Me.colAuditID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRecord = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHistoryName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPreferredName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDistrict = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTerminated = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWorkPhone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.qgResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.imgOther = New System.Windows.Forms.ImageList(Me.components)
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._DataSetBogus = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me._GridBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.tsStatus.SuspendLayout()
        Me.stStatus.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picAddListToGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeleteRecentlyViewedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSearch.SuspendLayout()
        Me.tpSSN.SuspendLayout()
        Me.tpExtRef.SuspendLayout()
        Me.tpName.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdEmpMaint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAuthorizationCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCrossReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qgrdLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.qgResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._DataSetBogus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._GridBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptions, Me.mnuHelp, Me.mnuWindow})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1040, 24)
        Me.mnuMain.TabIndex = 11
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowStatus, Me.tsmSettings, Me.mnuClearSettings, Me.ToolStripMenuItem1, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuShowStatus
        '
        Me.mnuShowStatus.Name = "mnuShowStatus"
        Me.mnuShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuShowStatus.Size = New System.Drawing.Size(190, 22)
        Me.mnuShowStatus.Text = "Show Status"
        '
        'tsmSettings
        '
        Me.tsmSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEmployeeSettings, Me.tsmAutoActionLog})
        Me.tsmSettings.Name = "tsmSettings"
        Me.tsmSettings.Size = New System.Drawing.Size(190, 22)
        Me.tsmSettings.Text = "Settings"
        '
        'tsmEmployeeSettings
        '
        Me.tsmEmployeeSettings.Name = "tsmEmployeeSettings"
        Me.tsmEmployeeSettings.Size = New System.Drawing.Size(171, 22)
        Me.tsmEmployeeSettings.Text = "Employee Settings"
        '
        'tsmAutoActionLog
        '
        Me.tsmAutoActionLog.Name = "tsmAutoActionLog"
        Me.tsmAutoActionLog.Size = New System.Drawing.Size(171, 22)
        Me.tsmAutoActionLog.Text = "Auto Action Log"
        '
        'mnuClearSettings
        '
        Me.mnuClearSettings.CheckOnClick = True
        Me.mnuClearSettings.Name = "mnuClearSettings"
        Me.mnuClearSettings.Size = New System.Drawing.Size(190, 22)
        Me.mnuClearSettings.Text = "Clear Settings on Exit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(187, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuExit.Size = New System.Drawing.Size(190, 22)
        Me.mnuExit.Text = "Exit"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddFrom, Me.tsmAddNew, Me.tsmChange, Me.tsmInspect, Me.ToolStripMenuItem2, Me.tsmDelete, Me.ToolStripSeparator6, Me.tsmGridRefresh, Me.ToolStripSeparator4, Me.tsmClear, Me.tsmImport, Me.tsmGridOutput, Me.tsmPrint, Me.tsmSelectHighlighted})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'tsmAddFrom
        '
        Me.tsmAddFrom.Name = "tsmAddFrom"
        Me.tsmAddFrom.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmAddFrom.Size = New System.Drawing.Size(244, 22)
        Me.tsmAddFrom.Text = "Add New"
        '
        'tsmAddNew
        '
        Me.tsmAddNew.Name = "tsmAddNew"
        Me.tsmAddNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmAddNew.Size = New System.Drawing.Size(244, 22)
        Me.tsmAddNew.Text = "Add New (No Preload)"
        '
        'tsmChange
        '
        Me.tsmChange.Name = "tsmChange"
        Me.tsmChange.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmChange.Size = New System.Drawing.Size(244, 22)
        Me.tsmChange.Text = "Change"
        '
        'tsmInspect
        '
        Me.tsmInspect.Name = "tsmInspect"
        Me.tsmInspect.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmInspect.Size = New System.Drawing.Size(244, 22)
        Me.tsmInspect.Text = "Inspect"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(241, 6)
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.tsmDelete.Size = New System.Drawing.Size(244, 22)
        Me.tsmDelete.Text = "Delete"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(241, 6)
        '
        'tsmGridRefresh
        '
        Me.tsmGridRefresh.Name = "tsmGridRefresh"
        Me.tsmGridRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmGridRefresh.Size = New System.Drawing.Size(244, 22)
        Me.tsmGridRefresh.Text = "Refresh Grid"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(241, 6)
        '
        'tsmClear
        '
        Me.tsmClear.Enabled = False
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClear.Size = New System.Drawing.Size(244, 22)
        Me.tsmClear.Text = "Clear Selection"
        Me.tsmClear.Visible = False
        '
        'tsmImport
        '
        Me.tsmImport.Enabled = False
        Me.tsmImport.Name = "tsmImport"
        Me.tsmImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.tsmImport.Size = New System.Drawing.Size(244, 22)
        Me.tsmImport.Text = "Import Data"
        Me.tsmImport.Visible = False
        '
        'tsmGridOutput
        '
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(244, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(244, 22)
        Me.tsmPrint.Text = "Print Screen"
        '
        'tsmSelectHighlighted
        '
        Me.tsmSelectHighlighted.Name = "tsmSelectHighlighted"
        Me.tsmSelectHighlighted.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmSelectHighlighted.Size = New System.Drawing.Size(244, 22)
        Me.tsmSelectHighlighted.Text = "Select Highlighted"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'mnuWindow
        '
        Me.mnuWindow.Name = "mnuWindow"
        Me.mnuWindow.Size = New System.Drawing.Size(63, 20)
        Me.mnuWindow.Text = "&Window"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelect, Me.tsbInspect, Me.tsbAddFrom, Me.tsbAddNew, Me.tsbChange, Me.ToolStripSeparator1, Me.tsbDelete, Me.ToolStripSeparator2, Me.tsbGridRefresh, Me.ToolStripSeparator3, Me.tsbGridOutput, Me.tsbPrint, Me.ToolStripSeparator5, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(1040, 31)
        Me.tsMain.TabIndex = 12
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbSelect
        '
        Me.tsbSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelect.Name = "tsbSelect"
        Me.tsbSelect.Size = New System.Drawing.Size(23, 28)
        Me.tsbSelect.Text = "ToolStripButton2"
        '
        'tsbInspect
        '
        Me.tsbInspect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbInspect.Image = CType(resources.GetObject("tsbInspect.Image"), System.Drawing.Image)
        Me.tsbInspect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInspect.Name = "tsbInspect"
        Me.tsbInspect.Size = New System.Drawing.Size(28, 28)
        Me.tsbInspect.Text = "Inspect [Ctrl+F5]"
        '
        'tsbAddFrom
        '
        Me.tsbAddFrom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddFrom.Enabled = False
        Me.tsbAddFrom.Image = CType(resources.GetObject("tsbAddFrom.Image"), System.Drawing.Image)
        Me.tsbAddFrom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddFrom.Name = "tsbAddFrom"
        Me.tsbAddFrom.Size = New System.Drawing.Size(28, 28)
        Me.tsbAddFrom.Text = "Add New [Ctrl+F6]"
        Me.tsbAddFrom.ToolTipText = "Add New [Ctrl+F6]"
        '
        'tsbAddNew
        '
        Me.tsbAddNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddNew.Enabled = False
        Me.tsbAddNew.Image = CType(resources.GetObject("tsbAddNew.Image"), System.Drawing.Image)
        Me.tsbAddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddNew.Name = "tsbAddNew"
        Me.tsbAddNew.Size = New System.Drawing.Size(28, 28)
        Me.tsbAddNew.Text = "Add New (No Preload) [Shift+F6]"
        '
        'tsbChange
        '
        Me.tsbChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbChange.Enabled = False
        Me.tsbChange.Image = CType(resources.GetObject("tsbChange.Image"), System.Drawing.Image)
        Me.tsbChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbChange.Name = "tsbChange"
        Me.tsbChange.Size = New System.Drawing.Size(28, 28)
        Me.tsbChange.Text = "Change [Ctrl+F9]"
        Me.tsbChange.ToolTipText = "Change  [Ctrl+F9]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Enabled = False
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(28, 28)
        Me.tsbDelete.Text = "Delete [Ctrl+F8]"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'tsbGridRefresh
        '
        Me.tsbGridRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridRefresh.Image = CType(resources.GetObject("tsbGridRefresh.Image"), System.Drawing.Image)
        Me.tsbGridRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridRefresh.Name = "tsbGridRefresh"
        Me.tsbGridRefresh.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridRefresh.Text = "Refresh Grid [F5]"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tsbGridOutput
        '
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.Image = CType(resources.GetObject("tsbGridOutput.Image"), System.Drawing.Image)
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridOutput.Text = "Grid Output [Shift+F11]"
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrint.Text = "Print Screen [F11]"
        Me.tsbPrint.ToolTipText = "Print Screen [F11]"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'tsbFirst
        '
        Me.tsbFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFirst.Name = "tsbFirst"
        Me.tsbFirst.Size = New System.Drawing.Size(23, 28)
        Me.tsbFirst.ToolTipText = "First Record"
        '
        'tsbPrevious
        '
        Me.tsbPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrevious.Name = "tsbPrevious"
        Me.tsbPrevious.Size = New System.Drawing.Size(23, 28)
        '
        'tsbNext
        '
        Me.tsbNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNext.Name = "tsbNext"
        Me.tsbNext.Size = New System.Drawing.Size(23, 28)
        Me.tsbNext.Text = "ToolStripButton3"
        '
        'tsbLast
        '
        Me.tsbLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLast.Name = "tsbLast"
        Me.tsbLast.Size = New System.Drawing.Size(23, 28)
        Me.tsbLast.Text = "ToolStripButton4"
        '
        'tsStatus
        '
        Me.tsStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.tsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tspStatus, Me.tspOption, Me.tslMode})
        Me.tsStatus.Location = New System.Drawing.Point(0, 55)
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(1040, 22)
        Me.tsStatus.TabIndex = 13
        Me.tsStatus.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(960, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tspStatus
        '
        Me.tspStatus.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.tspStatus.Name = "tspStatus"
        Me.tspStatus.Size = New System.Drawing.Size(100, 16)
        Me.tspStatus.Visible = False
        '
        'tspOption
        '
        Me.tspOption.Name = "tspOption"
        Me.tspOption.Size = New System.Drawing.Size(0, 17)
        '
        'tslMode
        '
        Me.tslMode.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslMode.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.tslMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslMode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslMode.Name = "tslMode"
        Me.tslMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslMode.Size = New System.Drawing.Size(65, 17)
        Me.tslMode.Text = "No Status"
        '
        'stStatus
        '
        Me.stStatus.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.stStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslUserSec, Me.tslInfo, Me.tslTime, Me.tslDate})
        Me.stStatus.Location = New System.Drawing.Point(0, 515)
        Me.stStatus.Name = "stStatus"
        Me.stStatus.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.stStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stStatus.ShowItemToolTips = True
        Me.stStatus.Size = New System.Drawing.Size(1040, 22)
        Me.stStatus.TabIndex = 14
        Me.stStatus.Text = "StatusStrip1"
        '
        'tslUserSec
        '
        Me.tslUserSec.Name = "tslUserSec"
        Me.tslUserSec.Size = New System.Drawing.Size(914, 17)
        Me.tslUserSec.Spring = True
        Me.tslUserSec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslInfo
        '
        Me.tslInfo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslInfo.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslInfo.Name = "tslInfo"
        Me.tslInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslInfo.Size = New System.Drawing.Size(34, 17)
        Me.tslInfo.Text = "Info"
        '
        'tslTime
        '
        Me.tslTime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslTime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslTime.Name = "tslTime"
        Me.tslTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslTime.Size = New System.Drawing.Size(39, 17)
        Me.tslTime.Text = "Time"
        '
        'tslDate
        '
        Me.tslDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslDate.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslDate.Name = "tslDate"
        Me.tslDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslDate.Size = New System.Drawing.Size(38, 17)
        Me.tslDate.Text = "Date"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.SplitContainer1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1016, 425)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 13)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.treeMain)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox3)
        Me.SplitContainer1.Size = New System.Drawing.Size(1004, 406)
        Me.SplitContainer1.SplitterDistance = 379
        Me.SplitContainer1.TabIndex = 0
        '
        'treeMain
        '
        Me.treeMain.AllowDrop = True
        Me.treeMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.treeMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.treeMain.HideSelection = False
        Me.treeMain.Location = New System.Drawing.Point(0, 0)
        Me.treeMain.Name = "treeMain"
        Me.treeMain.Size = New System.Drawing.Size(379, 406)
        Me.treeMain.TabIndex = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.chkAddToGrid)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.TeltanorCommandButton2)
        Me.GroupBox4.Controls.Add(Me.TeltanorCommandButton1)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.cboDistricts)
        Me.GroupBox4.Controls.Add(Me.lblExtRefCaption)
        Me.GroupBox4.Controls.Add(Me.lblSSNCaption)
        Me.GroupBox4.Controls.Add(Me.chkTerminated)
        Me.GroupBox4.Controls.Add(Me.tabSearch)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(603, 124)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Search Panel"
        '
        'chkAddToGrid
        '
        Me.chkAddToGrid.AutoSize = True
        Me.chkAddToGrid.Location = New System.Drawing.Point(476, 18)
        Me.chkAddToGrid.Name = "chkAddToGrid"
        Me.chkAddToGrid.Size = New System.Drawing.Size(77, 17)
        Me.chkAddToGrid.TabIndex = 25
        Me.chkAddToGrid.Text = "Add to grid"
        Me.ToolTip1.SetToolTip(Me.chkAddToGrid, "Check this if you want to cumulatively add search results to the grid")
        Me.chkAddToGrid.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.picAddListToGrid)
        Me.GroupBox5.Controls.Add(Me.picDeleteRecentlyViewedList)
        Me.GroupBox5.Controls.Add(Me.cmbRecentlyViewed1)
        Me.GroupBox5.Location = New System.Drawing.Point(211, 43)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(293, 44)
        Me.GroupBox5.TabIndex = 23
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Selected Employee/List"
        '
        'picAddListToGrid
        '
        Me.picAddListToGrid.Location = New System.Drawing.Point(265, 19)
        Me.picAddListToGrid.Name = "picAddListToGrid"
        Me.picAddListToGrid.Size = New System.Drawing.Size(16, 16)
        Me.picAddListToGrid.TabIndex = 27
        Me.picAddListToGrid.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picAddListToGrid, "Add all/selected employee(s) from this list to the search results grid")
        '
        'picDeleteRecentlyViewedList
        '
        Me.picDeleteRecentlyViewedList.Location = New System.Drawing.Point(243, 19)
        Me.picDeleteRecentlyViewedList.Name = "picDeleteRecentlyViewedList"
        Me.picDeleteRecentlyViewedList.Size = New System.Drawing.Size(16, 16)
        Me.picDeleteRecentlyViewedList.TabIndex = 26
        Me.picDeleteRecentlyViewedList.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picDeleteRecentlyViewedList, "Clear Selected Employee/List")
        '
        'cmbRecentlyViewed1
        '
        Me.cmbRecentlyViewed1.AssociateLabel = Nothing
        Me.cmbRecentlyViewed1.AssociateLabelAutoSize = False
        Me.cmbRecentlyViewed1.AssociateLabelHighlightOnFocus = False
        Me.cmbRecentlyViewed1.AssociateLabelPadding = 0
        Me.cmbRecentlyViewed1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cmbRecentlyViewed1.AssociateLabelText = Nothing
        Me.cmbRecentlyViewed1.BackColor = System.Drawing.Color.White
        Me.cmbRecentlyViewed1.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbRecentlyViewed1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecentlyViewed1.Editable = True
        Me.cmbRecentlyViewed1.FormattingEnabled = True
        Me.cmbRecentlyViewed1.GrowOnGotFocus = False
        Me.cmbRecentlyViewed1.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbRecentlyViewed1.HasAssociateLabel = False
        Me.cmbRecentlyViewed1.IsMasterFile = False
        Me.cmbRecentlyViewed1.Location = New System.Drawing.Point(6, 17)
        Me.cmbRecentlyViewed1.Name = "cmbRecentlyViewed1"
        Me.cmbRecentlyViewed1.Size = New System.Drawing.Size(228, 21)
        Me.cmbRecentlyViewed1.TabIndex = 23
        '
        'TeltanorCommandButton2
        '
        Me.TeltanorCommandButton2.DisabledImage = Nothing
        Me.TeltanorCommandButton2.DisabledImageFileName = Nothing
        Me.TeltanorCommandButton2.EnabledImage = Nothing
        Me.TeltanorCommandButton2.EnabledImageFileName = Nothing
        Me.TeltanorCommandButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorCommandButton2.HighlightColor = System.Drawing.Color.Blue
        Me.TeltanorCommandButton2.HighlightOnMouseHover = True
        Me.TeltanorCommandButton2.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.TeltanorCommandButton2.HighlightRectOffset = 5
        Me.TeltanorCommandButton2.HighlightWidth = 1.0!
        Me.TeltanorCommandButton2.Location = New System.Drawing.Point(544, 60)
        Me.TeltanorCommandButton2.Name = "TeltanorCommandButton2"
        Me.TeltanorCommandButton2.Size = New System.Drawing.Size(88, 21)
        Me.TeltanorCommandButton2.TabIndex = 21
        Me.TeltanorCommandButton2.Text = "TeltanorCommandButton2"
        Me.TeltanorCommandButton2.UseVisualStyleBackColor = True
        Me.TeltanorCommandButton2.Visible = False
        '
        'TeltanorCommandButton1
        '
        Me.TeltanorCommandButton1.BackColor = System.Drawing.SystemColors.Control
        Me.TeltanorCommandButton1.DisabledImage = Nothing
        Me.TeltanorCommandButton1.DisabledImageFileName = Nothing
        Me.TeltanorCommandButton1.EnabledImage = Nothing
        Me.TeltanorCommandButton1.EnabledImageFileName = Nothing
        Me.TeltanorCommandButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorCommandButton1.HighlightColor = System.Drawing.Color.Blue
        Me.TeltanorCommandButton1.HighlightOnMouseHover = True
        Me.TeltanorCommandButton1.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.TeltanorCommandButton1.HighlightRectOffset = 5
        Me.TeltanorCommandButton1.HighlightWidth = 1.0!
        Me.TeltanorCommandButton1.Location = New System.Drawing.Point(85, 95)
        Me.TeltanorCommandButton1.Name = "TeltanorCommandButton1"
        Me.TeltanorCommandButton1.Size = New System.Drawing.Size(88, 21)
        Me.TeltanorCommandButton1.TabIndex = 20
        Me.TeltanorCommandButton1.Text = "Advanced"
        Me.TeltanorCommandButton1.UseVisualStyleBackColor = False
        Me.TeltanorCommandButton1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(208, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "District :"
        '
        'cboDistricts
        '
        Me.cboDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistricts.FormattingEnabled = True
        Me.cboDistricts.Items.AddRange(New Object() {"80"})
        Me.cboDistricts.Location = New System.Drawing.Point(259, 16)
        Me.cboDistricts.Name = "cboDistricts"
        Me.cboDistricts.Size = New System.Drawing.Size(54, 21)
        Me.cboDistricts.Sorted = True
        Me.cboDistricts.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboDistricts, "Please choose the District that you want to search")
        '
        'lblExtRefCaption
        '
        Me.lblExtRefCaption.AutoSize = True
        Me.lblExtRefCaption.Location = New System.Drawing.Point(271, 104)
        Me.lblExtRefCaption.Name = "lblExtRefCaption"
        Me.lblExtRefCaption.Size = New System.Drawing.Size(58, 13)
        Me.lblExtRefCaption.TabIndex = 16
        Me.lblExtRefCaption.Text = "Ext Ref # :"
        '
        'lblSSNCaption
        '
        Me.lblSSNCaption.AutoSize = True
        Me.lblSSNCaption.Location = New System.Drawing.Point(33, 101)
        Me.lblSSNCaption.Name = "lblSSNCaption"
        Me.lblSSNCaption.Size = New System.Drawing.Size(35, 13)
        Me.lblSSNCaption.TabIndex = 2
        Me.lblSSNCaption.Text = "SSN :"
        '
        'chkTerminated
        '
        Me.chkTerminated.AutoSize = True
        Me.chkTerminated.Location = New System.Drawing.Point(342, 18)
        Me.chkTerminated.Name = "chkTerminated"
        Me.chkTerminated.Size = New System.Drawing.Size(117, 17)
        Me.chkTerminated.TabIndex = 1
        Me.chkTerminated.Text = "Include Terminated"
        Me.ToolTip1.SetToolTip(Me.chkTerminated, "Check this if you want to include terminated employees in your search.")
        Me.chkTerminated.UseVisualStyleBackColor = True
        '
        'tabSearch
        '
        Me.tabSearch.Controls.Add(Me.tpSSN)
        Me.tabSearch.Controls.Add(Me.tpExtRef)
        Me.tabSearch.Controls.Add(Me.tpName)
        Me.tabSearch.ImageList = Me.imgToolbar
        Me.tabSearch.Location = New System.Drawing.Point(21, 19)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.SelectedIndex = 0
        Me.tabSearch.Size = New System.Drawing.Size(181, 70)
        Me.tabSearch.TabIndex = 0
        '
        'tpSSN
        '
        Me.tpSSN.Controls.Add(Me.mskSSN)
        Me.tpSSN.Location = New System.Drawing.Point(4, 23)
        Me.tpSSN.Name = "tpSSN"
        Me.tpSSN.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSSN.Size = New System.Drawing.Size(173, 43)
        Me.tpSSN.TabIndex = 0
        Me.tpSSN.Text = "By SSN"
        Me.tpSSN.UseVisualStyleBackColor = True
        '
        'mskSSN
        '
        Me.mskSSN.Location = New System.Drawing.Point(11, 10)
        Me.mskSSN.Mask = "000-00-0000"
        Me.mskSSN.Name = "mskSSN"
        Me.mskSSN.Size = New System.Drawing.Size(74, 20)
        Me.mskSSN.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.mskSSN, "Please enter whole or part of the Social Security Number(s) you are looking for")
        '
        'tpExtRef
        '
        Me.tpExtRef.Controls.Add(Me.txtExtRef)
        Me.tpExtRef.Location = New System.Drawing.Point(4, 23)
        Me.tpExtRef.Name = "tpExtRef"
        Me.tpExtRef.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExtRef.Size = New System.Drawing.Size(173, 43)
        Me.tpExtRef.TabIndex = 1
        Me.tpExtRef.Text = "By Ext Ref"
        Me.tpExtRef.UseVisualStyleBackColor = True
        '
        'txtExtRef
        '
        Me.txtExtRef.AllowNegativeNumbers = False
        Me.txtExtRef.AssociateLabel = Nothing
        Me.txtExtRef.AssociateLabelAutoSize = False
        Me.txtExtRef.AssociateLabelHighlightOnFocus = False
        Me.txtExtRef.AssociateLabelPadding = 0
        Me.txtExtRef.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtExtRef.AssociateLabelText = Nothing
        Me.txtExtRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExtRef.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExtRef.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtExtRef.ChangeBackColorOnFocus = True
        Me.txtExtRef.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integer
        Me.txtExtRef.Editable = True
        Me.txtExtRef.EnforceLowerCase = False
        Me.txtExtRef.EnforceNormalCase = False
        Me.txtExtRef.EnforceUpperCase = False
        Me.txtExtRef.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtRef.HasAssociateLabel = False
        Me.txtExtRef.Location = New System.Drawing.Point(10, 10)
        Me.txtExtRef.MaxLength = 6
        Me.txtExtRef.MoneyPrecision = 2
        Me.txtExtRef.Name = "txtExtRef"
        Me.txtExtRef.Size = New System.Drawing.Size(50, 21)
        Me.txtExtRef.TabIndex = 0
        '
        'tpName
        '
        Me.tpName.Controls.Add(Me.txtName)
        Me.tpName.Location = New System.Drawing.Point(4, 23)
        Me.tpName.Name = "tpName"
        Me.tpName.Size = New System.Drawing.Size(173, 43)
        Me.tpName.TabIndex = 2
        Me.tpName.Text = "By Name"
        Me.tpName.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(11, 11)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(155, 20)
        Me.txtName.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtName, "Please enter whole or part of the name(s) you are looking for")
        '
        'imgToolbar
        '
        Me.imgToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgToolbar.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdEmpMaint)
        Me.GroupBox2.Controls.Add(Me.grdAuthorizationCodes)
        Me.GroupBox2.Controls.Add(Me.grdCrossReference)
        Me.GroupBox2.Controls.Add(Me.qgrdLocations)
        Me.GroupBox2.Controls.Add(Me.grdResults)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(14, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(603, 267)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search Results [Press Ctrl + Enter to select the highlighted employee]"
        '
        'grdEmpMaint
        '
        Me.grdEmpMaint.AllowAddNew = False
        Me.grdEmpMaint.AllowUserToAddRows = False
        Me.grdEmpMaint.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdEmpMaint.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdEmpMaint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmpMaint.AutoTabInReadOnlyCell = False
        Me.grdEmpMaint.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdEmpMaint.ChangeCellOnRightClick = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEmpMaint.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdEmpMaint.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEmpMaint.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.grdEmpMaintSSN, Me.grdEmpMaintName, Me.grdEmpMaintStatus, Me.grdEmpMaintAccessID})
        Me.grdEmpMaint.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.HR
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEmpMaint.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdEmpMaint.Editable = False
        Me.grdEmpMaint.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdEmpMaint.FileSaveLocation = Nothing
        Me.grdEmpMaint.GlobalGLDSYSDistrict = Nothing
        Me.grdEmpMaint.GridBold = False
        Me.grdEmpMaint.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdEmpMaint.GrowingCombo = False
        Me.grdEmpMaint.HeaderBold = False
        Me.grdEmpMaint.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdEmpMaint.ImportAllowFixedLengthFile = False
        Me.grdEmpMaint.ImportAppendData = True
        Me.grdEmpMaint.ImportBypassRowsWithDuplicateData = False
        Me.grdEmpMaint.ImportColumns = CType(0, Long)
        Me.grdEmpMaint.ImportFileLocation = Nothing
        Me.grdEmpMaint.ImportFixedLengthFileFilter = ""
        Me.grdEmpMaint.ImportFixedLengthFileFilterCol = -1
        Me.grdEmpMaint.ImportMaximumRows = CType(10000, Long)
        Me.grdEmpMaint.ImportProcessEveryAcctLine = False
        Me.grdEmpMaint.ImportRemoveHeader = True
        Me.grdEmpMaint.ImportReturnFixedLengthFileRow = False
        Me.grdEmpMaint.InterceptTabs = True
        Me.grdEmpMaint.JustCalculateNoOfPages = False
        Me.grdEmpMaint.Location = New System.Drawing.Point(21, 19)
        Me.grdEmpMaint.MultiSelect = False
        Me.grdEmpMaint.Name = "grdEmpMaint"
        Me.grdEmpMaint.Persistence = False
        Me.grdEmpMaint.PresetNewAccountClassColumnWithWildCards = False
        Me.grdEmpMaint.ProcessBackTabKeyPressed = False
        Me.grdEmpMaint.RowHeadersWidth = 25
        Me.grdEmpMaint.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdEmpMaint.RowHeight = 22
        Me.grdEmpMaint.Size = New System.Drawing.Size(565, 223)
        Me.grdEmpMaint.SmartCombo = False
        Me.grdEmpMaint.TabIndex = 4
        Me.grdEmpMaint.WordWrap = True
        '
        'grdEmpMaintSSN
        '
        Me.grdEmpMaintSSN.HeaderText = "SSN"
        Me.grdEmpMaintSSN.Name = "grdEmpMaintSSN"
        Me.grdEmpMaintSSN.ReadOnly = True
        Me.grdEmpMaintSSN.Width = 85
        '
        'grdEmpMaintName
        '
        Me.grdEmpMaintName.HeaderText = "Name"
        Me.grdEmpMaintName.Name = "grdEmpMaintName"
        Me.grdEmpMaintName.ReadOnly = True
        Me.grdEmpMaintName.Width = 150
        '
        'grdEmpMaintStatus
        '
        Me.grdEmpMaintStatus.HeaderText = "Status"
        Me.grdEmpMaintStatus.MinimumWidth = 10
        Me.grdEmpMaintStatus.Name = "grdEmpMaintStatus"
        Me.grdEmpMaintStatus.ReadOnly = True
        Me.grdEmpMaintStatus.Width = 65
        '
        'grdEmpMaintAccessID
        '
        Me.grdEmpMaintAccessID.HeaderText = "Access ID"
        Me.grdEmpMaintAccessID.Name = "grdEmpMaintAccessID"
        Me.grdEmpMaintAccessID.ReadOnly = True
        Me.grdEmpMaintAccessID.Width = 85
        '
        'grdAuthorizationCodes
        '
        Me.grdAuthorizationCodes.AllowAddNew = False
        Me.grdAuthorizationCodes.AllowUserToAddRows = False
        Me.grdAuthorizationCodes.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdAuthorizationCodes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdAuthorizationCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAuthorizationCodes.AutoTabInReadOnlyCell = False
        Me.grdAuthorizationCodes.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdAuthorizationCodes.ChangeCellOnRightClick = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthorizationCodes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdAuthorizationCodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAuthorizationCodes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colACCode, Me.colACEmpID, Me.colACLocation, Me.colACReasonCode, Me.colACStartDate, Me.colACExpDate, Me.colACStatus})
        Me.grdAuthorizationCodes.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.HR
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthorizationCodes.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdAuthorizationCodes.Editable = False
        Me.grdAuthorizationCodes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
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
        Me.grdAuthorizationCodes.ImportColumns = CType(0, Long)
        Me.grdAuthorizationCodes.ImportFileLocation = Nothing
        Me.grdAuthorizationCodes.ImportFixedLengthFileFilter = ""
        Me.grdAuthorizationCodes.ImportFixedLengthFileFilterCol = -1
        Me.grdAuthorizationCodes.ImportMaximumRows = CType(10000, Long)
        Me.grdAuthorizationCodes.ImportProcessEveryAcctLine = False
        Me.grdAuthorizationCodes.ImportRemoveHeader = True
        Me.grdAuthorizationCodes.ImportReturnFixedLengthFileRow = False
        Me.grdAuthorizationCodes.InterceptTabs = True
        Me.grdAuthorizationCodes.JustCalculateNoOfPages = False
        Me.grdAuthorizationCodes.Location = New System.Drawing.Point(21, 19)
        Me.grdAuthorizationCodes.Name = "grdAuthorizationCodes"
        Me.grdAuthorizationCodes.Persistence = False
        Me.grdAuthorizationCodes.PresetNewAccountClassColumnWithWildCards = False
        Me.grdAuthorizationCodes.ProcessBackTabKeyPressed = False
        Me.grdAuthorizationCodes.RowHeadersWidth = 25
        Me.grdAuthorizationCodes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdAuthorizationCodes.RowHeight = 22
        Me.grdAuthorizationCodes.Size = New System.Drawing.Size(565, 223)
        Me.grdAuthorizationCodes.SmartCombo = False
        Me.grdAuthorizationCodes.TabIndex = 3
        Me.grdAuthorizationCodes.WordWrap = True
        '
        'colACCode
        '
        Me.colACCode.HeaderText = "Auth Code"
        Me.colACCode.Name = "colACCode"
        Me.colACCode.ReadOnly = True
        Me.colACCode.Width = 50
        '
        'colACEmpID
        '
        Me.colACEmpID.HeaderText = "Employee ID"
        Me.colACEmpID.MinimumWidth = 10
        Me.colACEmpID.Name = "colACEmpID"
        Me.colACEmpID.ReadOnly = True
        Me.colACEmpID.Width = 90
        '
        'colACLocation
        '
        Me.colACLocation.HeaderText = "Location"
        Me.colACLocation.Name = "colACLocation"
        Me.colACLocation.ReadOnly = True
        Me.colACLocation.Width = 75
        '
        'colACReasonCode
        '
        Me.colACReasonCode.HeaderText = "Reason Code"
        Me.colACReasonCode.Name = "colACReasonCode"
        Me.colACReasonCode.ReadOnly = True
        '
        'colACStartDate
        '
        Me.colACStartDate.HeaderText = "Start Date"
        Me.colACStartDate.Name = "colACStartDate"
        Me.colACStartDate.ReadOnly = True
        Me.colACStartDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colACExpDate
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colACExpDate.DefaultCellStyle = DataGridViewCellStyle9
        Me.colACExpDate.HeaderText = "Exp Date"
        Me.colACExpDate.Name = "colACExpDate"
        Me.colACExpDate.ReadOnly = True
        Me.colACExpDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colACExpDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colACExpDate.Width = 60
        '
        'colACStatus
        '
        Me.colACStatus.HeaderText = "Status"
        Me.colACStatus.Name = "colACStatus"
        Me.colACStatus.ReadOnly = True
        Me.colACStatus.Width = 75
        '
        'grdCrossReference
        '
        Me.grdCrossReference.AllowAddNew = False
        Me.grdCrossReference.AllowUserToAddRows = False
        Me.grdCrossReference.AllowUserToDeleteRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdCrossReference.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdCrossReference.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCrossReference.AutoTabInReadOnlyCell = False
        Me.grdCrossReference.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdCrossReference.ChangeCellOnRightClick = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCrossReference.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdCrossReference.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCrossReference.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCrossRefType, Me.colCrossRefTELTANORCode, Me.colCrossRefSCSCode, Me.colCrossRefStatus, Me.colCrossRefExportDate, Me.colCrossRefExportTime, Me.colCrossRefAuditDate, Me.colCrossRefAuditTime, Me.colCrossRefAuditID, Me.colCrossRefRec, Me.colCrossRefDesc})
        Me.grdCrossReference.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.HR
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCrossReference.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdCrossReference.Editable = False
        Me.grdCrossReference.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdCrossReference.FileSaveLocation = Nothing
        Me.grdCrossReference.GlobalGLDSYSDistrict = Nothing
        Me.grdCrossReference.GridBold = False
        Me.grdCrossReference.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCrossReference.GrowingCombo = False
        Me.grdCrossReference.HeaderBold = False
        Me.grdCrossReference.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCrossReference.ImportAllowFixedLengthFile = False
        Me.grdCrossReference.ImportAppendData = True
        Me.grdCrossReference.ImportBypassRowsWithDuplicateData = False
        Me.grdCrossReference.ImportColumns = CType(0, Long)
        Me.grdCrossReference.ImportFileLocation = Nothing
        Me.grdCrossReference.ImportFixedLengthFileFilter = ""
        Me.grdCrossReference.ImportFixedLengthFileFilterCol = -1
        Me.grdCrossReference.ImportMaximumRows = CType(10000, Long)
        Me.grdCrossReference.ImportProcessEveryAcctLine = False
        Me.grdCrossReference.ImportRemoveHeader = True
        Me.grdCrossReference.ImportReturnFixedLengthFileRow = False
        Me.grdCrossReference.InterceptTabs = True
        Me.grdCrossReference.JustCalculateNoOfPages = False
        Me.grdCrossReference.Location = New System.Drawing.Point(21, 19)
        Me.grdCrossReference.Name = "grdCrossReference"
        Me.grdCrossReference.Persistence = False
        Me.grdCrossReference.PresetNewAccountClassColumnWithWildCards = False
        Me.grdCrossReference.ProcessBackTabKeyPressed = False
        Me.grdCrossReference.RowHeadersWidth = 25
        Me.grdCrossReference.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdCrossReference.RowHeight = 22
        Me.grdCrossReference.Size = New System.Drawing.Size(565, 223)
        Me.grdCrossReference.SmartCombo = False
        Me.grdCrossReference.TabIndex = 2
        Me.grdCrossReference.WordWrap = True
        '
        'colCrossRefType
        '
        Me.colCrossRefType.HeaderText = "Type"
        Me.colCrossRefType.Name = "colCrossRefType"
        Me.colCrossRefType.ReadOnly = True
        Me.colCrossRefType.Width = 50
        '
        'colCrossRefTELTANORCode
        '
        Me.colCrossRefTELTANORCode.HeaderText = "TELTANOR Code"
        Me.colCrossRefTELTANORCode.MinimumWidth = 10
        Me.colCrossRefTELTANORCode.Name = "colCrossRefTELTANORCode"
        Me.colCrossRefTELTANORCode.ReadOnly = True
        Me.colCrossRefTELTANORCode.Width = 50
        '
        'colCrossRefSCSCode
        '
        Me.colCrossRefSCSCode.HeaderText = "SCS Code"
        Me.colCrossRefSCSCode.Name = "colCrossRefSCSCode"
        Me.colCrossRefSCSCode.ReadOnly = True
        Me.colCrossRefSCSCode.Width = 75
        '
        'colCrossRefStatus
        '
        Me.colCrossRefStatus.HeaderText = "Status"
        Me.colCrossRefStatus.Name = "colCrossRefStatus"
        Me.colCrossRefStatus.ReadOnly = True
        '
        'colCrossRefExportDate
        '
        Me.colCrossRefExportDate.HeaderText = "Export Date"
        Me.colCrossRefExportDate.Name = "colCrossRefExportDate"
        Me.colCrossRefExportDate.ReadOnly = True
        Me.colCrossRefExportDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colCrossRefExportTime
        '
        Me.colCrossRefExportTime.HeaderText = "Export Time"
        Me.colCrossRefExportTime.Name = "colCrossRefExportTime"
        Me.colCrossRefExportTime.ReadOnly = True
        '
        'colCrossRefAuditDate
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colCrossRefAuditDate.DefaultCellStyle = DataGridViewCellStyle11
        Me.colCrossRefAuditDate.HeaderText = "Audit Date"
        Me.colCrossRefAuditDate.Name = "colCrossRefAuditDate"
        Me.colCrossRefAuditDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCrossRefAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCrossRefAuditDate.Width = 60
        '
        'colCrossRefAuditTime
        '
        Me.colCrossRefAuditTime.HeaderText = "Audit Time"
        Me.colCrossRefAuditTime.Name = "colCrossRefAuditTime"
        Me.colCrossRefAuditTime.ReadOnly = True
        '
        'colCrossRefAuditID
        '
        Me.colCrossRefAuditID.HeaderText = "Audit ID"
        Me.colCrossRefAuditID.Name = "colCrossRefAuditID"
        Me.colCrossRefAuditID.ReadOnly = True
        Me.colCrossRefAuditID.Width = 75
        '
        'colCrossRefRec
        '
        Me.colCrossRefRec.HeaderText = "rec"
        Me.colCrossRefRec.MaxInputLength = 6
        Me.colCrossRefRec.Name = "colCrossRefRec"
        Me.colCrossRefRec.ReadOnly = True
        Me.colCrossRefRec.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCrossRefRec.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCrossRefRec.Visible = False
        Me.colCrossRefRec.Width = 30
        '
        'colCrossRefDesc
        '
        Me.colCrossRefDesc.HeaderText = "colDescription"
        Me.colCrossRefDesc.Name = "colCrossRefDesc"
        Me.colCrossRefDesc.ReadOnly = True
        Me.colCrossRefDesc.Visible = False
        '
        'qgrdLocations
        '
        Me.qgrdLocations.AllowAddNew = False
        Me.qgrdLocations.AllowUserToAddRows = False
        Me.qgrdLocations.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdLocations.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.qgrdLocations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdLocations.AutoTabInReadOnlyCell = False
        Me.qgrdLocations.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgrdLocations.ChangeCellOnRightClick = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdLocations.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.qgrdLocations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdLocations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCode, Me.colName, Me.colAbbr, Me.colAuditDate, Me.colAuditID, Me.colRecord, Me.colDescription})
        Me.qgrdLocations.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.HR
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdLocations.DefaultCellStyle = DataGridViewCellStyle14
        Me.qgrdLocations.Editable = False
        Me.qgrdLocations.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgrdLocations.FileSaveLocation = Nothing
        Me.qgrdLocations.GlobalGLDSYSDistrict = Nothing
        Me.qgrdLocations.GridBold = False
        Me.qgrdLocations.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdLocations.GrowingCombo = False
        Me.qgrdLocations.HeaderBold = False
        Me.qgrdLocations.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdLocations.ImportAllowFixedLengthFile = False
        Me.qgrdLocations.ImportAppendData = True
        Me.qgrdLocations.ImportBypassRowsWithDuplicateData = False
        Me.qgrdLocations.ImportColumns = CType(0, Long)
        Me.qgrdLocations.ImportFileLocation = Nothing
        Me.qgrdLocations.ImportFixedLengthFileFilter = ""
        Me.qgrdLocations.ImportFixedLengthFileFilterCol = -1
        Me.qgrdLocations.ImportMaximumRows = CType(10000, Long)
        Me.qgrdLocations.ImportProcessEveryAcctLine = False
        Me.qgrdLocations.ImportRemoveHeader = True
        Me.qgrdLocations.ImportReturnFixedLengthFileRow = False
        Me.qgrdLocations.InterceptTabs = True
        Me.qgrdLocations.JustCalculateNoOfPages = False
        Me.qgrdLocations.Location = New System.Drawing.Point(21, 19)
        Me.qgrdLocations.Name = "qgrdLocations"
        Me.qgrdLocations.Persistence = False
        Me.qgrdLocations.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdLocations.ProcessBackTabKeyPressed = False
        Me.qgrdLocations.RowHeadersWidth = 25
        Me.qgrdLocations.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.qgrdLocations.RowHeight = 22
        Me.qgrdLocations.Size = New System.Drawing.Size(565, 223)
        Me.qgrdLocations.SmartCombo = False
        Me.qgrdLocations.TabIndex = 1
        Me.qgrdLocations.WordWrap = True
        '
        'colCode
        '
        Me.colCode.HeaderText = "Code"
        Me.colCode.MinimumWidth = 10
        Me.colCode.Name = "colCode"
        Me.colCode.ReadOnly = True
        Me.colCode.Width = 50
        '
        'colName
        '
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 250
        '
        'colAbbr
        '
        Me.colAbbr.HeaderText = "Abbr"
        Me.colAbbr.Name = "colAbbr"
        Me.colAbbr.ReadOnly = True
        Me.colAbbr.Width = 75
        '
        'colAuditDate
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colAuditDate.DefaultCellStyle = DataGridViewCellStyle15
        Me.colAuditDate.HeaderText = "Audit Date"
        Me.colAuditDate.Name = "colAuditDate"
        Me.colAuditDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAuditDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAuditDate.Width = 60
        '
        'colAuditID
        '
        Me.colAuditID.HeaderText = "Audit ID"
        Me.colAuditID.Name = "colAuditID"
        Me.colAuditID.ReadOnly = True
        Me.colAuditID.Width = 75
        '
        'colRecord
        '
        Me.colRecord.HeaderText = "rec"
        Me.colRecord.MaxInputLength = 6
        Me.colRecord.Name = "colRecord"
        Me.colRecord.ReadOnly = True
        Me.colRecord.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRecord.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRecord.Visible = False
        Me.colRecord.Width = 30
        '
        'colDescription
        '
        Me.colDescription.HeaderText = "colDescription"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Visible = False
        '
        'grdResults
        '
        Me.grdResults.AllowAddNew = False
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.grdResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResults.AutoTabInReadOnlyCell = False
        Me.grdResults.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.colHistoryName, Me.colPreferredName, Me.colDistrict, Me.DataGridViewTextBoxColumn2, Me.colG, Me.colTY, Me.colSite, Me.colBU, Me.colRC, Me.colLG, Me.colTerminated, Me.colWorkPhone})
        Me.grdResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.HR
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResults.DefaultCellStyle = DataGridViewCellStyle18
        Me.grdResults.Editable = False
        Me.grdResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdResults.FileSaveLocation = Nothing
        Me.grdResults.GlobalGLDSYSDistrict = Nothing
        Me.grdResults.GridBold = False
        Me.grdResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResults.GrowingCombo = False
        Me.grdResults.HeaderBold = False
        Me.grdResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResults.ImportAllowFixedLengthFile = False
        Me.grdResults.ImportAppendData = True
        Me.grdResults.ImportBypassRowsWithDuplicateData = False
        Me.grdResults.ImportColumns = CType(0, Long)
        Me.grdResults.ImportFileLocation = Nothing
        Me.grdResults.ImportFixedLengthFileFilter = ""
        Me.grdResults.ImportFixedLengthFileFilterCol = -1
        Me.grdResults.ImportMaximumRows = CType(10000, Long)
        Me.grdResults.ImportProcessEveryAcctLine = False
        Me.grdResults.ImportRemoveHeader = True
        Me.grdResults.ImportReturnFixedLengthFileRow = False
        Me.grdResults.InterceptTabs = True
        Me.grdResults.JustCalculateNoOfPages = False
        Me.grdResults.Location = New System.Drawing.Point(21, 19)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.Persistence = False
        Me.grdResults.PresetNewAccountClassColumnWithWildCards = False
        Me.grdResults.ProcessBackTabKeyPressed = False
        Me.grdResults.RowHeadersWidth = 25
        Me.grdResults.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdResults.RowHeight = 22
        Me.grdResults.Size = New System.Drawing.Size(565, 223)
        Me.grdResults.SmartCombo = False
        Me.grdResults.TabIndex = 0
        Me.grdResults.WordWrap = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'colHistoryName
        '
        Me.colHistoryName.HeaderText = "History Name"
        Me.colHistoryName.Name = "colHistoryName"
        Me.colHistoryName.ReadOnly = True
        Me.colHistoryName.Visible = False
        '
        'colPreferredName
        '
        Me.colPreferredName.HeaderText = "Preferred Name"
        Me.colPreferredName.Name = "colPreferredName"
        Me.colPreferredName.ReadOnly = True
        Me.colPreferredName.Visible = False
        '
        'colDistrict
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDistrict.DefaultCellStyle = DataGridViewCellStyle19
        Me.colDistrict.HeaderText = "Dist"
        Me.colDistrict.Name = "colDistrict"
        Me.colDistrict.Visible = False
        Me.colDistrict.Width = 35
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 85
        '
        'colG
        '
        Me.colG.HeaderText = "G"
        Me.colG.MaxInputLength = 6
        Me.colG.Name = "colG"
        Me.colG.ReadOnly = True
        Me.colG.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colG.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colG.Width = 30
        '
        'colTY
        '
        Me.colTY.HeaderText = "Ty"
        Me.colTY.MaxInputLength = 2
        Me.colTY.Name = "colTY"
        Me.colTY.Width = 35
        '
        'colSite
        '
        Me.colSite.HeaderText = "Site"
        Me.colSite.MaxInputLength = 4
        Me.colSite.Name = "colSite"
        Me.colSite.Width = 50
        '
        'colBU
        '
        Me.colBU.HeaderText = "BU"
        Me.colBU.MaxInputLength = 2
        Me.colBU.Name = "colBU"
        Me.colBU.Width = 35
        '
        'colRC
        '
        Me.colRC.HeaderText = "RC"
        Me.colRC.MaxInputLength = 2
        Me.colRC.Name = "colRC"
        Me.colRC.Width = 35
        '
        'colLG
        '
        Me.colLG.HeaderText = "LG"
        Me.colLG.MaxInputLength = 2
        Me.colLG.Name = "colLG"
        Me.colLG.Width = 35
        '
        'colTerminated
        '
        Me.colTerminated.HeaderText = "Terminated"
        Me.colTerminated.MaxInputLength = 10
        Me.colTerminated.Name = "colTerminated"
        '
        'colWorkPhone
        '
        Me.colWorkPhone.HeaderText = "Work Phone"
        Me.colWorkPhone.Name = "colWorkPhone"
        Me.colWorkPhone.Width = 130
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.qgResults)
        Me.GroupBox3.Location = New System.Drawing.Point(420, 333)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(186, 60)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Results"
        '
        'qgResults
        '
        Me.qgResults.AllowAddNew = False
        Me.qgResults.AllowUserToAddRows = False
        Me.qgResults.AllowUserToDeleteRows = False
        Me.qgResults.AllowUserToResizeRows = False
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.qgResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgResults.AutoTabInReadOnlyCell = False
        Me.qgResults.BackgroundColor = System.Drawing.SystemColors.Control
        Me.qgResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.qgResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.qgResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.General
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgResults.DefaultCellStyle = DataGridViewCellStyle22
        Me.qgResults.Editable = False
        Me.qgResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgResults.FileSaveLocation = Nothing
        Me.qgResults.GlobalGLDSYSDistrict = Nothing
        Me.qgResults.GridBold = False
        Me.qgResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.qgResults.GrowingCombo = False
        Me.qgResults.HeaderBold = False
        Me.qgResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgResults.ImportAllowFixedLengthFile = False
        Me.qgResults.ImportAppendData = True
        Me.qgResults.ImportBypassRowsWithDuplicateData = False
        Me.qgResults.ImportColumns = CType(0, Long)
        Me.qgResults.ImportFileLocation = Nothing
        Me.qgResults.ImportFixedLengthFileFilter = ""
        Me.qgResults.ImportFixedLengthFileFilterCol = -1
        Me.qgResults.ImportMaximumRows = CType(10000, Long)
        Me.qgResults.ImportProcessEveryAcctLine = False
        Me.qgResults.ImportRemoveHeader = True
        Me.qgResults.ImportReturnFixedLengthFileRow = False
        Me.qgResults.InterceptTabs = True
        Me.qgResults.JustCalculateNoOfPages = False
        Me.qgResults.Location = New System.Drawing.Point(21, 19)
        Me.qgResults.MultiSelect = False
        Me.qgResults.Name = "qgResults"
        Me.qgResults.Persistence = False
        Me.qgResults.PresetNewAccountClassColumnWithWildCards = False
        Me.qgResults.ProcessBackTabKeyPressed = False
        Me.qgResults.RowHeadersWidth = 24
        Me.qgResults.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.qgResults.RowHeight = 22
        Me.qgResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.qgResults.Size = New System.Drawing.Size(147, 26)
        Me.qgResults.SmartCombo = False
        Me.qgResults.TabIndex = 0
        Me.qgResults.WordWrap = True
        '
        'tmrStatus
        '
        '
        'imgOther
        '
        Me.imgOther.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgOther.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgOther.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgTree
        '
        Me.imgTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        '_DataSetBogus
        '
        Me._DataSetBogus.DataSetName = "BogusDataSet"
        Me._DataSetBogus.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.TableName = "Table1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1040, 537)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.stStatus)
        Me.Controls.Add(Me.tsStatus)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.mnuMain)
        Me.MinimumSize = New System.Drawing.Size(860, 563)
        Me.Name = "frmMain"
        Me.Text = "HR Substitute Teacher Tracking "
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.tsStatus.ResumeLayout(False)
        Me.tsStatus.PerformLayout()
        Me.stStatus.ResumeLayout(False)
        Me.stStatus.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.picAddListToGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeleteRecentlyViewedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSearch.ResumeLayout(False)
        Me.tpSSN.ResumeLayout(False)
        Me.tpSSN.PerformLayout()
        Me.tpExtRef.ResumeLayout(False)
        Me.tpExtRef.PerformLayout()
        Me.tpName.ResumeLayout(False)
        Me.tpName.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdEmpMaint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAuthorizationCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCrossReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.qgrdLocations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.qgResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._DataSetBogus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._GridBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
