Imports TELTANORSystem.GUI.Controls
Imports Microsoft.VisualBasic.CompilerServices

Partial Class frmAuthMaintDetail
    Inherits BRIVOZA.VirtualMaintForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuthMaintDetail))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtAuthCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtEmpName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qlblPayDate = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdtpStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.mskStartTime = New System.Windows.Forms.MaskedTextBox()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.mskExpDate = New System.Windows.Forms.MaskedTextBox()
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdtpExpDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.grdAuthDetails = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblAddAuditDate = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel13 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblAddAuditTime = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qsslabel = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblAddAuditID = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel12 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel14 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblChangeAuditTime = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblChangeAuditID = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.labelfield = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblChangeAuditDate = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        CType(Me.grdAuthDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 52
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
        Me.tsmClose.Size = New System.Drawing.Size(152, 22)
        Me.tsmClose.Text = "C&lose"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAdd, Me.tsmDelete, Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.ToolStripSeparator9, Me.tsmFirst, Me.tsmPrevious, Me.tsmNext, Me.tsmLast, Me.ToolStripSeparator3, Me.tsmGridOutput, Me.tsmPrintScreen, Me.ToolStripSeparator6})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmAdd
        '
        Me.tsmAdd.Name = "tsmAdd"
        Me.tsmAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmAdd.Size = New System.Drawing.Size(202, 22)
        Me.tsmAdd.Text = "Add Row"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmDelete.Size = New System.Drawing.Size(202, 22)
        Me.tsmDelete.Text = "Delete Row"
        '
        'tsmSaveReportPreset
        '
        Me.tsmSaveReportPreset.Name = "tsmSaveReportPreset"
        Me.tsmSaveReportPreset.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSaveReportPreset.Size = New System.Drawing.Size(202, 22)
        Me.tsmSaveReportPreset.Text = "&Save"
        '
        'tsmSaveClose
        '
        Me.tsmSaveClose.Name = "tsmSaveClose"
        Me.tsmSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmSaveClose.Size = New System.Drawing.Size(202, 22)
        Me.tsmSaveClose.Text = "Save and Close"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(199, 6)
        '
        'tsmFirst
        '
        Me.tsmFirst.Name = "tsmFirst"
        Me.tsmFirst.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmFirst.Size = New System.Drawing.Size(202, 22)
        Me.tsmFirst.Text = "First Employee"
        Me.tsmFirst.ToolTipText = "First Employee"
        '
        'tsmPrevious
        '
        Me.tsmPrevious.AutoToolTip = True
        Me.tsmPrevious.Name = "tsmPrevious"
        Me.tsmPrevious.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmPrevious.Size = New System.Drawing.Size(202, 22)
        Me.tsmPrevious.Text = "Previous Employee"
        '
        'tsmNext
        '
        Me.tsmNext.AutoToolTip = True
        Me.tsmNext.Name = "tsmNext"
        Me.tsmNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmNext.Size = New System.Drawing.Size(202, 22)
        Me.tsmNext.Text = "Next Employee"
        '
        'tsmLast
        '
        Me.tsmLast.AutoToolTip = True
        Me.tsmLast.Name = "tsmLast"
        Me.tsmLast.ShortcutKeys = CType((System.Windows.Forms.Keys.F6 Or System.Windows.Forms.Keys.Shift), System.Windows.Forms.Keys)
        Me.tsmLast.Size = New System.Drawing.Size(202, 22)
        Me.tsmLast.Text = "Last Employee"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(199, 6)
        '
        'tsmGridOutput
        '
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(202, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(202, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(199, 6)
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.tsbAdd, Me.tsbDelete, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.tsbGridOutput, Me.ToolStripSeparator1, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast, Me.ToolStripSeparator2})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(1008, 31)
        Me.tsMain.TabIndex = 53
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
        'tsbGridOutput
        '
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.Image = CType(resources.GetObject("tsbGridOutput.Image"), System.Drawing.Image)
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridOutput.Text = "Print this Form"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbFirst
        '
        Me.tsbFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFirst.Image = CType(resources.GetObject("tsbFirst.Image"), System.Drawing.Image)
        Me.tsbFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFirst.Name = "tsbFirst"
        Me.tsbFirst.Size = New System.Drawing.Size(28, 28)
        Me.tsbFirst.ToolTipText = "First Record"
        '
        'tsbPrevious
        '
        Me.tsbPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrevious.Image = CType(resources.GetObject("tsbPrevious.Image"), System.Drawing.Image)
        Me.tsbPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrevious.Name = "tsbPrevious"
        Me.tsbPrevious.Size = New System.Drawing.Size(28, 28)
        '
        'tsbNext
        '
        Me.tsbNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNext.Image = CType(resources.GetObject("tsbNext.Image"), System.Drawing.Image)
        Me.tsbNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNext.Name = "tsbNext"
        Me.tsbNext.Size = New System.Drawing.Size(28, 28)
        Me.tsbNext.Text = "ToolStripButton3"
        '
        'tsbLast
        '
        Me.tsbLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLast.Image = CType(resources.GetObject("tsbLast.Image"), System.Drawing.Image)
        Me.tsbLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLast.Name = "tsbLast"
        Me.tsbLast.Size = New System.Drawing.Size(28, 28)
        Me.tsbLast.Text = "ToolStripButton4"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'qcmbStatus
        '
        Me.qcmbStatus.AssociateLabel = Nothing
        Me.qcmbStatus.AssociateLabelAutoSize = False
        Me.qcmbStatus.AssociateLabelHighlightOnFocus = False
        Me.qcmbStatus.AssociateLabelPadding = 0
        Me.qcmbStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qcmbStatus.AssociateLabelText = Nothing
        Me.qcmbStatus.BackColor = System.Drawing.Color.White
        Me.qcmbStatus.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbStatus.Editable = True
        Me.qcmbStatus.FormattingEnabled = True
        Me.qcmbStatus.GrowOnGotFocus = False
        Me.qcmbStatus.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbStatus.HasAssociateLabel = False
        Me.qcmbStatus.IsMasterFile = False
        Me.qcmbStatus.Location = New System.Drawing.Point(529, 110)
        Me.qcmbStatus.Name = "qcmbStatus"
        Me.qcmbStatus.Size = New System.Drawing.Size(268, 21)
        Me.qcmbStatus.TabIndex = 6
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(481, 113)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(40, 13)
        Me.TeltanorLabel8.TabIndex = 241
        Me.TeltanorLabel8.Text = "Status:"
        Me.TeltanorLabel8.WillDrawBorder = True
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(271, 113)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(47, 13)
        Me.TeltanorLabel7.TabIndex = 240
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
        Me.qtxtReason.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtxtReason.AssociateLabelText = Nothing
        Me.qtxtReason.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReason.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReason.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtReason.ChangeBackColorOnFocus = True
        Me.qtxtReason.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alpha
        Me.qtxtReason.Editable = True
        Me.qtxtReason.EnforceLowerCase = False
        Me.qtxtReason.EnforceNormalCase = False
        Me.qtxtReason.EnforceUpperCase = False
        Me.qtxtReason.HasAssociateLabel = False
        Me.qtxtReason.Location = New System.Drawing.Point(339, 110)
        Me.qtxtReason.MaxLength = 16
        Me.qtxtReason.MoneyPrecision = 2
        Me.qtxtReason.Name = "qtxtReason"
        Me.qtxtReason.Size = New System.Drawing.Size(136, 20)
        Me.qtxtReason.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtReason.StripTabsFromClipboardText = True
        Me.qtxtReason.TabIndex = 5
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(41, 117)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(51, 13)
        Me.TeltanorLabel6.TabIndex = 239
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
        Me.qtxtLocation.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtxtLocation.AssociateLabelText = Nothing
        Me.qtxtLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLocation.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLocation.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtLocation.ChangeBackColorOnFocus = True
        Me.qtxtLocation.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alpha
        Me.qtxtLocation.Editable = True
        Me.qtxtLocation.EnforceLowerCase = False
        Me.qtxtLocation.EnforceNormalCase = False
        Me.qtxtLocation.EnforceUpperCase = False
        Me.qtxtLocation.HasAssociateLabel = False
        Me.qtxtLocation.Location = New System.Drawing.Point(99, 114)
        Me.qtxtLocation.MaxLength = 16
        Me.qtxtLocation.MoneyPrecision = 2
        Me.qtxtLocation.Name = "qtxtLocation"
        Me.qtxtLocation.Size = New System.Drawing.Size(136, 20)
        Me.qtxtLocation.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtLocation.StripTabsFromClipboardText = True
        Me.qtxtLocation.TabIndex = 4
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(491, 84)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel4.TabIndex = 238
        Me.TeltanorLabel4.Text = "SSN:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'mskSSN1
        '
        Me.mskSSN1.Location = New System.Drawing.Point(529, 81)
        Me.mskSSN1.Mask = "000-00-0000"
        Me.mskSSN1.Name = "mskSSN1"
        Me.mskSSN1.Size = New System.Drawing.Size(74, 20)
        Me.mskSSN1.TabIndex = 2
        Me.mskSSN1.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(250, 88)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(83, 13)
        Me.TeltanorLabel3.TabIndex = 237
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
        Me.qtxtEmpAccessID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtxtEmpAccessID.AssociateLabelText = Nothing
        Me.qtxtEmpAccessID.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpAccessID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpAccessID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtEmpAccessID.ChangeBackColorOnFocus = True
        Me.qtxtEmpAccessID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alpha
        Me.qtxtEmpAccessID.Editable = True
        Me.qtxtEmpAccessID.EnforceLowerCase = False
        Me.qtxtEmpAccessID.EnforceNormalCase = False
        Me.qtxtEmpAccessID.EnforceUpperCase = False
        Me.qtxtEmpAccessID.HasAssociateLabel = False
        Me.qtxtEmpAccessID.Location = New System.Drawing.Point(339, 85)
        Me.qtxtEmpAccessID.MaxLength = 9
        Me.qtxtEmpAccessID.MoneyPrecision = 2
        Me.qtxtEmpAccessID.Name = "qtxtEmpAccessID"
        Me.qtxtEmpAccessID.Size = New System.Drawing.Size(74, 20)
        Me.qtxtEmpAccessID.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtEmpAccessID.StripTabsFromClipboardText = True
        Me.qtxtEmpAccessID.TabIndex = 1
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(33, 88)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(60, 13)
        Me.TeltanorLabel1.TabIndex = 236
        Me.TeltanorLabel1.Text = "Auth Code:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qtxtAuthCode
        '
        Me.qtxtAuthCode.AllowNegativeNumbers = False
        Me.qtxtAuthCode.AssociateLabel = Nothing
        Me.qtxtAuthCode.AssociateLabelAutoSize = False
        Me.qtxtAuthCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuthCode.AssociateLabelPadding = 0
        Me.qtxtAuthCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtxtAuthCode.AssociateLabelText = Nothing
        Me.qtxtAuthCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuthCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuthCode.ChangeBackColorOnFocus = True
        Me.qtxtAuthCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alpha
        Me.qtxtAuthCode.Editable = False
        Me.qtxtAuthCode.EnforceLowerCase = False
        Me.qtxtAuthCode.EnforceNormalCase = False
        Me.qtxtAuthCode.EnforceUpperCase = False
        Me.qtxtAuthCode.HasAssociateLabel = False
        Me.qtxtAuthCode.Location = New System.Drawing.Point(99, 85)
        Me.qtxtAuthCode.MaxLength = 20
        Me.qtxtAuthCode.MoneyPrecision = 2
        Me.qtxtAuthCode.Name = "qtxtAuthCode"
        Me.qtxtAuthCode.ReadOnly = True
        Me.qtxtAuthCode.Size = New System.Drawing.Size(136, 20)
        Me.qtxtAuthCode.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtAuthCode.StripTabsFromClipboardText = True
        Me.qtxtAuthCode.TabIndex = 0
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(617, 84)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(87, 13)
        Me.TeltanorLabel2.TabIndex = 243
        Me.TeltanorLabel2.Text = "Employee Name:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'qtxtEmpName
        '
        Me.qtxtEmpName.AllowNegativeNumbers = False
        Me.qtxtEmpName.AssociateLabel = Nothing
        Me.qtxtEmpName.AssociateLabelAutoSize = False
        Me.qtxtEmpName.AssociateLabelHighlightOnFocus = False
        Me.qtxtEmpName.AssociateLabelPadding = 0
        Me.qtxtEmpName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtxtEmpName.AssociateLabelText = Nothing
        Me.qtxtEmpName.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtEmpName.ChangeBackColorOnFocus = True
        Me.qtxtEmpName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alpha
        Me.qtxtEmpName.Editable = True
        Me.qtxtEmpName.EnforceLowerCase = False
        Me.qtxtEmpName.EnforceNormalCase = False
        Me.qtxtEmpName.EnforceUpperCase = False
        Me.qtxtEmpName.HasAssociateLabel = False
        Me.qtxtEmpName.Location = New System.Drawing.Point(710, 81)
        Me.qtxtEmpName.MaxLength = 64
        Me.qtxtEmpName.MoneyPrecision = 2
        Me.qtxtEmpName.Name = "qtxtEmpName"
        Me.qtxtEmpName.Size = New System.Drawing.Size(290, 20)
        Me.qtxtEmpName.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtEmpName.StripTabsFromClipboardText = True
        Me.qtxtEmpName.TabIndex = 3
        '
        'qlblPayDate
        '
        Me.qlblPayDate.AutoSize = True
        Me.qlblPayDate.BorderColor = System.Drawing.Color.Blue
        Me.qlblPayDate.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblPayDate.BorderWidth = 1.3!
        Me.qlblPayDate.Location = New System.Drawing.Point(43, 144)
        Me.qlblPayDate.Name = "qlblPayDate"
        Me.qlblPayDate.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblPayDate.Size = New System.Drawing.Size(55, 13)
        Me.qlblPayDate.TabIndex = 245
        Me.qlblPayDate.Text = "Start Date"
        Me.qlblPayDate.WillDrawBorder = True
        '
        'qdtpStartDate
        '
        Me.qdtpStartDate.AssociateLabel = Nothing
        Me.qdtpStartDate.AssociateLabelAutoSize = False
        Me.qdtpStartDate.AssociateLabelHighlightOnFocus = False
        Me.qdtpStartDate.AssociateLabelPadding = 0
        Me.qdtpStartDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdtpStartDate.AssociateLabelText = Nothing
        Me.qdtpStartDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtpStartDate.ChangeBackColorOnFocus = True
        Me.qdtpStartDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtpStartDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.Current
        Me.qdtpStartDate.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdtpStartDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMDDYYYY
        Me.qdtpStartDate.Editable = True
        Me.qdtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtpStartDate.HasAssociateLabel = False
        Me.qdtpStartDate.Location = New System.Drawing.Point(99, 140)
        Me.qdtpStartDate.Name = "qdtpStartDate"
        Me.qdtpStartDate.Size = New System.Drawing.Size(105, 20)
        Me.qdtpStartDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Normal
        Me.qdtpStartDate.TabIndex = 7
        Me.qdtpStartDate.TabStop = False
        Me.qdtpStartDate.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(209, 143)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(58, 13)
        Me.TeltanorLabel5.TabIndex = 247
        Me.TeltanorLabel5.Text = "Start Time:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'mskStartTime
        '
        Me.mskStartTime.Location = New System.Drawing.Point(273, 140)
        Me.mskStartTime.Mask = "##:##:##.##"
        Me.mskStartTime.Name = "mskStartTime"
        Me.mskStartTime.Size = New System.Drawing.Size(74, 20)
        Me.mskStartTime.TabIndex = 8
        Me.mskStartTime.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(526, 143)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(54, 13)
        Me.TeltanorLabel9.TabIndex = 251
        Me.TeltanorLabel9.Text = "Exp Time:"
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'mskExpDate
        '
        Me.mskExpDate.Location = New System.Drawing.Point(586, 140)
        Me.mskExpDate.Mask = "##:##:##.##"
        Me.mskExpDate.Name = "mskExpDate"
        Me.mskExpDate.Size = New System.Drawing.Size(74, 20)
        Me.mskExpDate.TabIndex = 10
        Me.mskExpDate.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TeltanorLabel10
        '
        Me.TeltanorLabel10.AutoSize = True
        Me.TeltanorLabel10.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel10.BorderWidth = 1.3!
        Me.TeltanorLabel10.Location = New System.Drawing.Point(360, 144)
        Me.TeltanorLabel10.Name = "TeltanorLabel10"
        Me.TeltanorLabel10.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.Size = New System.Drawing.Size(51, 13)
        Me.TeltanorLabel10.TabIndex = 249
        Me.TeltanorLabel10.Text = "Exp Date"
        Me.TeltanorLabel10.WillDrawBorder = True
        '
        'qdtpExpDate
        '
        Me.qdtpExpDate.AssociateLabel = Nothing
        Me.qdtpExpDate.AssociateLabelAutoSize = False
        Me.qdtpExpDate.AssociateLabelHighlightOnFocus = False
        Me.qdtpExpDate.AssociateLabelPadding = 0
        Me.qdtpExpDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdtpExpDate.AssociateLabelText = Nothing
        Me.qdtpExpDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtpExpDate.ChangeBackColorOnFocus = True
        Me.qdtpExpDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtpExpDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.Current
        Me.qdtpExpDate.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdtpExpDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMDDYYYY
        Me.qdtpExpDate.Editable = True
        Me.qdtpExpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtpExpDate.HasAssociateLabel = False
        Me.qdtpExpDate.Location = New System.Drawing.Point(416, 140)
        Me.qdtpExpDate.Name = "qdtpExpDate"
        Me.qdtpExpDate.Size = New System.Drawing.Size(105, 20)
        Me.qdtpExpDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Normal
        Me.qdtpExpDate.TabIndex = 9
        Me.qdtpExpDate.TabStop = False
        Me.qdtpExpDate.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'grdAuthDetails
        '
        Me.grdAuthDetails.AllowAddNew = False
        Me.grdAuthDetails.AllowUserToAddRows = False
        Me.grdAuthDetails.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdAuthDetails.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAuthDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAuthDetails.AutoTabInReadOnlyCell = False
        Me.grdAuthDetails.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdAuthDetails.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdAuthDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAuthDetails.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthDetails.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdAuthDetails.Editable = False
        Me.grdAuthDetails.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdAuthDetails.FileSaveLocation = ""
        Me.grdAuthDetails.GlobalGLDSYSDistrict = Nothing
        Me.grdAuthDetails.GridBold = False
        Me.grdAuthDetails.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAuthDetails.GrowingCombo = False
        Me.grdAuthDetails.HeaderBold = False
        Me.grdAuthDetails.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAuthDetails.ImportAllowFixedLengthFile = False
        Me.grdAuthDetails.ImportAppendData = True
        Me.grdAuthDetails.ImportBypassRowsWithDuplicateData = False
        Me.grdAuthDetails.ImportColumns = CType(0, Long)
        Me.grdAuthDetails.ImportFileLocation = Nothing
        Me.grdAuthDetails.ImportFixedLengthFileFilter = ""
        Me.grdAuthDetails.ImportFixedLengthFileFilterCol = -1
        Me.grdAuthDetails.ImportMaximumRows = 10000
        Me.grdAuthDetails.ImportProcessEveryAcctLine = False
        Me.grdAuthDetails.ImportRemoveHeader = True
        Me.grdAuthDetails.ImportReturnFixedLengthFileRow = False
        Me.grdAuthDetails.InterceptTabs = True
        Me.grdAuthDetails.JustCalculateNoOfPages = False
        Me.grdAuthDetails.Location = New System.Drawing.Point(25, 197)
        Me.grdAuthDetails.MultiSelect = False
        Me.grdAuthDetails.Name = "grdAuthDetails"
        Me.grdAuthDetails.Persistence = False
        Me.grdAuthDetails.PresetNewAccountClassColumnWithWildCards = False
        Me.grdAuthDetails.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAuthDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdAuthDetails.RowHeight = 22
        Me.grdAuthDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdAuthDetails.Size = New System.Drawing.Size(939, 272)
        Me.grdAuthDetails.SmartCombo = False
        Me.grdAuthDetails.TabIndex = 11
        Me.grdAuthDetails.WordWrap = True
        '
        'TeltanorLabel11
        '
        Me.TeltanorLabel11.AutoSize = True
        Me.TeltanorLabel11.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel11.BorderWidth = 1.3!
        Me.TeltanorLabel11.Location = New System.Drawing.Point(38, 167)
        Me.TeltanorLabel11.Name = "TeltanorLabel11"
        Me.TeltanorLabel11.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.Size = New System.Drawing.Size(82, 13)
        Me.TeltanorLabel11.TabIndex = 253
        Me.TeltanorLabel11.Text = "Add Audit Date:"
        Me.TeltanorLabel11.WillDrawBorder = True
        '
        'lblAddAuditDate
        '
        Me.lblAddAuditDate.AutoSize = True
        Me.lblAddAuditDate.BorderColor = System.Drawing.Color.Blue
        Me.lblAddAuditDate.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAddAuditDate.BorderWidth = 1.3!
        Me.lblAddAuditDate.Location = New System.Drawing.Point(126, 167)
        Me.lblAddAuditDate.Name = "lblAddAuditDate"
        Me.lblAddAuditDate.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAddAuditDate.Size = New System.Drawing.Size(65, 13)
        Me.lblAddAuditDate.TabIndex = 254
        Me.lblAddAuditDate.Text = "12/21/1899"
        Me.lblAddAuditDate.WillDrawBorder = True
        '
        'TeltanorLabel13
        '
        Me.TeltanorLabel13.AutoSize = True
        Me.TeltanorLabel13.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel13.BorderWidth = 1.3!
        Me.TeltanorLabel13.Location = New System.Drawing.Point(197, 167)
        Me.TeltanorLabel13.Name = "TeltanorLabel13"
        Me.TeltanorLabel13.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.Size = New System.Drawing.Size(82, 13)
        Me.TeltanorLabel13.TabIndex = 255
        Me.TeltanorLabel13.Text = "Add Audit Time:"
        Me.TeltanorLabel13.WillDrawBorder = True
        '
        'lblAddAuditTime
        '
        Me.lblAddAuditTime.AutoSize = True
        Me.lblAddAuditTime.BorderColor = System.Drawing.Color.Blue
        Me.lblAddAuditTime.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAddAuditTime.BorderWidth = 1.3!
        Me.lblAddAuditTime.Location = New System.Drawing.Point(285, 167)
        Me.lblAddAuditTime.Name = "lblAddAuditTime"
        Me.lblAddAuditTime.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAddAuditTime.Size = New System.Drawing.Size(64, 13)
        Me.lblAddAuditTime.TabIndex = 256
        Me.lblAddAuditTime.Text = "12:12:12.12"
        Me.lblAddAuditTime.WillDrawBorder = True
        '
        'qsslabel
        '
        Me.qsslabel.AutoSize = True
        Me.qsslabel.BorderColor = System.Drawing.Color.Blue
        Me.qsslabel.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qsslabel.BorderWidth = 1.3!
        Me.qsslabel.Location = New System.Drawing.Point(355, 167)
        Me.qsslabel.Name = "qsslabel"
        Me.qsslabel.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qsslabel.Size = New System.Drawing.Size(70, 13)
        Me.qsslabel.TabIndex = 257
        Me.qsslabel.Text = "Add Audit ID:"
        Me.qsslabel.WillDrawBorder = True
        '
        'lblAddAuditID
        '
        Me.lblAddAuditID.AutoSize = True
        Me.lblAddAuditID.BorderColor = System.Drawing.Color.Blue
        Me.lblAddAuditID.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAddAuditID.BorderWidth = 1.3!
        Me.lblAddAuditID.Location = New System.Drawing.Point(429, 167)
        Me.lblAddAuditID.Name = "lblAddAuditID"
        Me.lblAddAuditID.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAddAuditID.Size = New System.Drawing.Size(41, 13)
        Me.lblAddAuditID.TabIndex = 258
        Me.lblAddAuditID.Text = "USR01"
        Me.lblAddAuditID.WillDrawBorder = True
        '
        'TeltanorLabel12
        '
        Me.TeltanorLabel12.AutoSize = True
        Me.TeltanorLabel12.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel12.BorderWidth = 1.3!
        Me.TeltanorLabel12.Location = New System.Drawing.Point(491, 167)
        Me.TeltanorLabel12.Name = "TeltanorLabel12"
        Me.TeltanorLabel12.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.Size = New System.Drawing.Size(100, 13)
        Me.TeltanorLabel12.TabIndex = 259
        Me.TeltanorLabel12.Text = "Change Audit Date:"
        Me.TeltanorLabel12.WillDrawBorder = True
        '
        'TeltanorLabel14
        '
        Me.TeltanorLabel14.AutoSize = True
        Me.TeltanorLabel14.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel14.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel14.BorderWidth = 1.3!
        Me.TeltanorLabel14.Location = New System.Drawing.Point(827, 167)
        Me.TeltanorLabel14.Name = "TeltanorLabel14"
        Me.TeltanorLabel14.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel14.Size = New System.Drawing.Size(88, 13)
        Me.TeltanorLabel14.TabIndex = 263
        Me.TeltanorLabel14.Text = "Change Audit ID:"
        Me.TeltanorLabel14.WillDrawBorder = True
        '
        'lblChangeAuditTime
        '
        Me.lblChangeAuditTime.AutoSize = True
        Me.lblChangeAuditTime.BorderColor = System.Drawing.Color.Blue
        Me.lblChangeAuditTime.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblChangeAuditTime.BorderWidth = 1.3!
        Me.lblChangeAuditTime.Location = New System.Drawing.Point(757, 167)
        Me.lblChangeAuditTime.Name = "lblChangeAuditTime"
        Me.lblChangeAuditTime.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblChangeAuditTime.Size = New System.Drawing.Size(64, 13)
        Me.lblChangeAuditTime.TabIndex = 262
        Me.lblChangeAuditTime.Text = "12:12:12.12"
        Me.lblChangeAuditTime.WillDrawBorder = True
        '
        'lblChangeAuditID
        '
        Me.lblChangeAuditID.AutoSize = True
        Me.lblChangeAuditID.BorderColor = System.Drawing.Color.Blue
        Me.lblChangeAuditID.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblChangeAuditID.BorderWidth = 1.3!
        Me.lblChangeAuditID.Location = New System.Drawing.Point(914, 167)
        Me.lblChangeAuditID.Name = "lblChangeAuditID"
        Me.lblChangeAuditID.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblChangeAuditID.Size = New System.Drawing.Size(41, 13)
        Me.lblChangeAuditID.TabIndex = 264
        Me.lblChangeAuditID.Text = "USR01"
        Me.lblChangeAuditID.WillDrawBorder = True
        '
        'labelfield
        '
        Me.labelfield.AutoSize = True
        Me.labelfield.BorderColor = System.Drawing.Color.Blue
        Me.labelfield.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.labelfield.BorderWidth = 1.3!
        Me.labelfield.Location = New System.Drawing.Point(662, 167)
        Me.labelfield.Name = "labelfield"
        Me.labelfield.OnFocusForeColor = System.Drawing.Color.Blue
        Me.labelfield.Size = New System.Drawing.Size(100, 13)
        Me.labelfield.TabIndex = 261
        Me.labelfield.Text = "Change Audit Time:"
        Me.labelfield.WillDrawBorder = True
        '
        'lblChangeAuditDate
        '
        Me.lblChangeAuditDate.AutoSize = True
        Me.lblChangeAuditDate.BorderColor = System.Drawing.Color.Blue
        Me.lblChangeAuditDate.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblChangeAuditDate.BorderWidth = 1.3!
        Me.lblChangeAuditDate.Location = New System.Drawing.Point(591, 167)
        Me.lblChangeAuditDate.Name = "lblChangeAuditDate"
        Me.lblChangeAuditDate.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblChangeAuditDate.Size = New System.Drawing.Size(65, 13)
        Me.lblChangeAuditDate.TabIndex = 260
        Me.lblChangeAuditDate.Text = "12/21/1899"
        Me.lblChangeAuditDate.WillDrawBorder = True
        '
        'frmAuthMaintDetail
        '
        Me.ClientSize = New System.Drawing.Size(1008, 505)
        Me.Controls.Add(Me.TeltanorLabel12)
        Me.Controls.Add(Me.labelfield)
        Me.Controls.Add(Me.lblChangeAuditTime)
        Me.Controls.Add(Me.TeltanorLabel14)
        Me.Controls.Add(Me.lblChangeAuditDate)
        Me.Controls.Add(Me.TeltanorLabel11)
        Me.Controls.Add(Me.lblChangeAuditID)
        Me.Controls.Add(Me.grdAuthDetails)
        Me.Controls.Add(Me.lblAddAuditTime)
        Me.Controls.Add(Me.TeltanorLabel9)
        Me.Controls.Add(Me.lblAddAuditDate)
        Me.Controls.Add(Me.TeltanorLabel13)
        Me.Controls.Add(Me.qsslabel)
        Me.Controls.Add(Me.mskExpDate)
        Me.Controls.Add(Me.TeltanorLabel10)
        Me.Controls.Add(Me.lblAddAuditID)
        Me.Controls.Add(Me.qdtpExpDate)
        Me.Controls.Add(Me.TeltanorLabel5)
        Me.Controls.Add(Me.mskStartTime)
        Me.Controls.Add(Me.qlblPayDate)
        Me.Controls.Add(Me.qdtpStartDate)
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.qtxtEmpName)
        Me.Controls.Add(Me.qcmbStatus)
        Me.Controls.Add(Me.TeltanorLabel8)
        Me.Controls.Add(Me.TeltanorLabel7)
        Me.Controls.Add(Me.qtxtReason)
        Me.Controls.Add(Me.TeltanorLabel6)
        Me.Controls.Add(Me.qtxtLocation)
        Me.Controls.Add(Me.TeltanorLabel4)
        Me.Controls.Add(Me.mskSSN1)
        Me.Controls.Add(Me.TeltanorLabel3)
        Me.Controls.Add(Me.qtxtEmpAccessID)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qtxtAuthCode)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmAuthMaintDetail"
        Me.Text = "Authentication Code Detail Maintenance"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        CType(Me.grdAuthDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
