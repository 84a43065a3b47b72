<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpMaint
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmpMaint))
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtEmpName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.mskSSN1 = New System.Windows.Forms.MaskedTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtEmpAccessID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbStatus = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGetNewEmployee = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGetNewEmployee = New System.Windows.Forms.ToolStripButton()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtCalCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBudgetCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtUnitsWorked = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel12 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtExportedID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtAuditID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtExportedDate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtAuditDate = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtExportedTime = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtAuditTime = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(226, 85)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(87, 13)
        Me.TeltanorLabel2.TabIndex = 249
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
        Me.qtxtEmpName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtEmpName.AssociateLabelText = Nothing
        Me.qtxtEmpName.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtEmpName.ChangeBackColorOnFocus = True
        Me.qtxtEmpName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All
        Me.qtxtEmpName.Editable = True
        Me.qtxtEmpName.Enabled = False
        Me.qtxtEmpName.EnforceLowerCase = False
        Me.qtxtEmpName.EnforceNormalCase = False
        Me.qtxtEmpName.EnforceUpperCase = False
        Me.qtxtEmpName.HasAssociateLabel = False
        Me.qtxtEmpName.Location = New System.Drawing.Point(319, 82)
        Me.qtxtEmpName.MaxLength = 64
        Me.qtxtEmpName.MoneyPrecision = 2
        Me.qtxtEmpName.Name = "qtxtEmpName"
        Me.qtxtEmpName.Size = New System.Drawing.Size(290, 20)
        Me.qtxtEmpName.TabIndex = 246
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(98, 85)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel4.TabIndex = 248
        Me.TeltanorLabel4.Text = "SSN:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'mskSSN1
        '
        Me.mskSSN1.Location = New System.Drawing.Point(136, 82)
        Me.mskSSN1.Mask = "000-00-0000"
        Me.mskSSN1.Name = "mskSSN1"
        Me.mskSSN1.Size = New System.Drawing.Size(74, 20)
        Me.mskSSN1.TabIndex = 245
        Me.mskSSN1.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(47, 137)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(83, 13)
        Me.TeltanorLabel3.TabIndex = 247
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
        Me.qtxtEmpAccessID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtEmpAccessID.AssociateLabelText = Nothing
        Me.qtxtEmpAccessID.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpAccessID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtEmpAccessID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtEmpAccessID.ChangeBackColorOnFocus = True
        Me.qtxtEmpAccessID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtEmpAccessID.Editable = True
        Me.qtxtEmpAccessID.EnforceLowerCase = False
        Me.qtxtEmpAccessID.EnforceNormalCase = False
        Me.qtxtEmpAccessID.EnforceUpperCase = False
        Me.qtxtEmpAccessID.HasAssociateLabel = False
        Me.qtxtEmpAccessID.Location = New System.Drawing.Point(136, 134)
        Me.qtxtEmpAccessID.MaxLength = 9
        Me.qtxtEmpAccessID.MoneyPrecision = 2
        Me.qtxtEmpAccessID.Name = "qtxtEmpAccessID"
        Me.qtxtEmpAccessID.Size = New System.Drawing.Size(74, 20)
        Me.qtxtEmpAccessID.TabIndex = 1
        '
        'qcmbStatus
        '
        Me.qcmbStatus.AssociateLabel = Nothing
        Me.qcmbStatus.AssociateLabelAutoSize = False
        Me.qcmbStatus.AssociateLabelHighlightOnFocus = False
        Me.qcmbStatus.AssociateLabelPadding = 0
        Me.qcmbStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qcmbStatus.AssociateLabelText = Nothing
        Me.qcmbStatus.BackColor = System.Drawing.Color.White
        Me.qcmbStatus.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbStatus.Editable = True
        Me.qcmbStatus.FormattingEnabled = True
        Me.qcmbStatus.GrowOnGotFocus = False
        Me.qcmbStatus.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.Dock
        Me.qcmbStatus.HasAssociateLabel = False
        Me.qcmbStatus.IsMasterFile = False
        Me.qcmbStatus.Location = New System.Drawing.Point(136, 108)
        Me.qcmbStatus.Name = "qcmbStatus"
        Me.qcmbStatus.Size = New System.Drawing.Size(268, 21)
        Me.qcmbStatus.TabIndex = 0
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(88, 111)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(40, 13)
        Me.TeltanorLabel8.TabIndex = 251
        Me.TeltanorLabel8.Text = "Status:"
        Me.TeltanorLabel8.WillDrawBorder = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(766, 24)
        Me.MenuStrip1.TabIndex = 252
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
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.tsmDelete, Me.ToolStripSeparator9, Me.tsmFirst, Me.tsmPrevious, Me.tsmNext, Me.tsmLast, Me.tsmGetNewEmployee, Me.ToolStripSeparator3, Me.tsmPrintScreen, Me.ToolStripSeparator6})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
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
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmDelete.Size = New System.Drawing.Size(202, 22)
        Me.tsmDelete.Text = "Delete"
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
        Me.tsmLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmLast.Size = New System.Drawing.Size(202, 22)
        Me.tsmLast.Text = "Last Employee"
        '
        'tsmGetNewEmployee
        '
        Me.tsmGetNewEmployee.Name = "tsmGetNewEmployee"
        Me.tsmGetNewEmployee.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmGetNewEmployee.Size = New System.Drawing.Size(202, 22)
        Me.tsmGetNewEmployee.Text = "Get Employee"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(199, 6)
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
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSaveClose, Me.tsbDelete, Me.ToolStripSeparator4, Me.tsbPrintScreen, Me.ToolStripSeparator1, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast, Me.ToolStripSeparator2, Me.tsbGetNewEmployee})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(766, 31)
        Me.tsMain.TabIndex = 253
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
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(28, 28)
        Me.tsbDelete.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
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
        'tsbGetNewEmployee
        '
        Me.tsbGetNewEmployee.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGetNewEmployee.Image = CType(resources.GetObject("tsbGetNewEmployee.Image"), System.Drawing.Image)
        Me.tsbGetNewEmployee.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGetNewEmployee.Name = "tsbGetNewEmployee"
        Me.tsbGetNewEmployee.Size = New System.Drawing.Size(28, 28)
        Me.tsbGetNewEmployee.Text = "ToolStripButton1"
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(50, 163)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(80, 13)
        Me.TeltanorLabel1.TabIndex = 255
        Me.TeltanorLabel1.Text = "Calendar Code:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qtxtCalCode
        '
        Me.qtxtCalCode.AllowNegativeNumbers = False
        Me.qtxtCalCode.AssociateLabel = Nothing
        Me.qtxtCalCode.AssociateLabelAutoSize = False
        Me.qtxtCalCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtCalCode.AssociateLabelPadding = 0
        Me.qtxtCalCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtCalCode.AssociateLabelText = Nothing
        Me.qtxtCalCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCalCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCalCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCalCode.ChangeBackColorOnFocus = True
        Me.qtxtCalCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All
        Me.qtxtCalCode.Editable = True
        Me.qtxtCalCode.EnforceLowerCase = False
        Me.qtxtCalCode.EnforceNormalCase = False
        Me.qtxtCalCode.EnforceUpperCase = False
        Me.qtxtCalCode.HasAssociateLabel = False
        Me.qtxtCalCode.Location = New System.Drawing.Point(136, 160)
        Me.qtxtCalCode.MaxLength = 16
        Me.qtxtCalCode.MoneyPrecision = 2
        Me.qtxtCalCode.Name = "qtxtCalCode"
        Me.qtxtCalCode.Size = New System.Drawing.Size(132, 20)
        Me.qtxtCalCode.TabIndex = 2
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(56, 189)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(72, 13)
        Me.TeltanorLabel5.TabIndex = 257
        Me.TeltanorLabel5.Text = "Budget Code:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'qtxtBudgetCode
        '
        Me.qtxtBudgetCode.AllowNegativeNumbers = False
        Me.qtxtBudgetCode.AssociateLabel = Nothing
        Me.qtxtBudgetCode.AssociateLabelAutoSize = False
        Me.qtxtBudgetCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtBudgetCode.AssociateLabelPadding = 0
        Me.qtxtBudgetCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtBudgetCode.AssociateLabelText = Nothing
        Me.qtxtBudgetCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBudgetCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBudgetCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBudgetCode.ChangeBackColorOnFocus = True
        Me.qtxtBudgetCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All
        Me.qtxtBudgetCode.Editable = True
        Me.qtxtBudgetCode.EnforceLowerCase = False
        Me.qtxtBudgetCode.EnforceNormalCase = False
        Me.qtxtBudgetCode.EnforceUpperCase = False
        Me.qtxtBudgetCode.HasAssociateLabel = False
        Me.qtxtBudgetCode.Location = New System.Drawing.Point(136, 186)
        Me.qtxtBudgetCode.MaxLength = 45
        Me.qtxtBudgetCode.MoneyPrecision = 2
        Me.qtxtBudgetCode.Name = "qtxtBudgetCode"
        Me.qtxtBudgetCode.Size = New System.Drawing.Size(473, 20)
        Me.qtxtBudgetCode.TabIndex = 3
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(31, 215)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(97, 13)
        Me.TeltanorLabel6.TabIndex = 259
        Me.TeltanorLabel6.Text = "Sub Worked Units:"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'qtxtUnitsWorked
        '
        Me.qtxtUnitsWorked.AllowNegativeNumbers = False
        Me.qtxtUnitsWorked.AssociateLabel = Nothing
        Me.qtxtUnitsWorked.AssociateLabelAutoSize = False
        Me.qtxtUnitsWorked.AssociateLabelHighlightOnFocus = False
        Me.qtxtUnitsWorked.AssociateLabelPadding = 0
        Me.qtxtUnitsWorked.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtUnitsWorked.AssociateLabelText = Nothing
        Me.qtxtUnitsWorked.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtUnitsWorked.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtUnitsWorked.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtUnitsWorked.ChangeBackColorOnFocus = True
        Me.qtxtUnitsWorked.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Money
        Me.qtxtUnitsWorked.Editable = True
        Me.qtxtUnitsWorked.EnforceLowerCase = False
        Me.qtxtUnitsWorked.EnforceNormalCase = False
        Me.qtxtUnitsWorked.EnforceUpperCase = False
        Me.qtxtUnitsWorked.HasAssociateLabel = False
        Me.qtxtUnitsWorked.Location = New System.Drawing.Point(136, 212)
        Me.qtxtUnitsWorked.MaxLength = 9
        Me.qtxtUnitsWorked.MoneyPrecision = 2
        Me.qtxtUnitsWorked.Name = "qtxtUnitsWorked"
        Me.qtxtUnitsWorked.Size = New System.Drawing.Size(100, 20)
        Me.qtxtUnitsWorked.TabIndex = 4
        Me.qtxtUnitsWorked.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(160, 243)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(29, 13)
        Me.TeltanorLabel7.TabIndex = 260
        Me.TeltanorLabel7.Text = "User"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(235, 243)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel9.TabIndex = 261
        Me.TeltanorLabel9.Text = "Date"
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'TeltanorLabel10
        '
        Me.TeltanorLabel10.AutoSize = True
        Me.TeltanorLabel10.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel10.BorderWidth = 1.3!
        Me.TeltanorLabel10.Location = New System.Drawing.Point(313, 243)
        Me.TeltanorLabel10.Name = "TeltanorLabel10"
        Me.TeltanorLabel10.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel10.TabIndex = 262
        Me.TeltanorLabel10.Text = "Time"
        Me.TeltanorLabel10.WillDrawBorder = True
        '
        'TeltanorLabel11
        '
        Me.TeltanorLabel11.AutoSize = True
        Me.TeltanorLabel11.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel11.BorderWidth = 1.3!
        Me.TeltanorLabel11.Location = New System.Drawing.Point(76, 262)
        Me.TeltanorLabel11.Name = "TeltanorLabel11"
        Me.TeltanorLabel11.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.Size = New System.Drawing.Size(52, 13)
        Me.TeltanorLabel11.TabIndex = 263
        Me.TeltanorLabel11.Text = "Exported:"
        Me.TeltanorLabel11.WillDrawBorder = True
        '
        'TeltanorLabel12
        '
        Me.TeltanorLabel12.AutoSize = True
        Me.TeltanorLabel12.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel12.BorderWidth = 1.3!
        Me.TeltanorLabel12.Location = New System.Drawing.Point(96, 279)
        Me.TeltanorLabel12.Name = "TeltanorLabel12"
        Me.TeltanorLabel12.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.Size = New System.Drawing.Size(34, 13)
        Me.TeltanorLabel12.TabIndex = 264
        Me.TeltanorLabel12.Text = "Audit:"
        Me.TeltanorLabel12.WillDrawBorder = True
        '
        'qtxtExportedID
        '
        Me.qtxtExportedID.AllowNegativeNumbers = False
        Me.qtxtExportedID.AssociateLabel = Nothing
        Me.qtxtExportedID.AssociateLabelAutoSize = False
        Me.qtxtExportedID.AssociateLabelHighlightOnFocus = False
        Me.qtxtExportedID.AssociateLabelPadding = 0
        Me.qtxtExportedID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtExportedID.AssociateLabelText = Nothing
        Me.qtxtExportedID.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExportedID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExportedID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtExportedID.ChangeBackColorOnFocus = True
        Me.qtxtExportedID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtExportedID.Editable = True
        Me.qtxtExportedID.Enabled = False
        Me.qtxtExportedID.EnforceLowerCase = False
        Me.qtxtExportedID.EnforceNormalCase = False
        Me.qtxtExportedID.EnforceUpperCase = False
        Me.qtxtExportedID.HasAssociateLabel = False
        Me.qtxtExportedID.Location = New System.Drawing.Point(136, 259)
        Me.qtxtExportedID.MaxLength = 9
        Me.qtxtExportedID.MoneyPrecision = 2
        Me.qtxtExportedID.Name = "qtxtExportedID"
        Me.qtxtExportedID.Size = New System.Drawing.Size(74, 20)
        Me.qtxtExportedID.TabIndex = 265
        '
        'qtxtAuditID
        '
        Me.qtxtAuditID.AllowNegativeNumbers = False
        Me.qtxtAuditID.AssociateLabel = Nothing
        Me.qtxtAuditID.AssociateLabelAutoSize = False
        Me.qtxtAuditID.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuditID.AssociateLabelPadding = 0
        Me.qtxtAuditID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtAuditID.AssociateLabelText = Nothing
        Me.qtxtAuditID.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuditID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuditID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuditID.ChangeBackColorOnFocus = True
        Me.qtxtAuditID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtAuditID.Editable = True
        Me.qtxtAuditID.Enabled = False
        Me.qtxtAuditID.EnforceLowerCase = False
        Me.qtxtAuditID.EnforceNormalCase = False
        Me.qtxtAuditID.EnforceUpperCase = False
        Me.qtxtAuditID.HasAssociateLabel = False
        Me.qtxtAuditID.Location = New System.Drawing.Point(136, 276)
        Me.qtxtAuditID.MaxLength = 9
        Me.qtxtAuditID.MoneyPrecision = 2
        Me.qtxtAuditID.Name = "qtxtAuditID"
        Me.qtxtAuditID.Size = New System.Drawing.Size(74, 20)
        Me.qtxtAuditID.TabIndex = 266
        '
        'qtxtExportedDate
        '
        Me.qtxtExportedDate.AllowNegativeNumbers = False
        Me.qtxtExportedDate.AssociateLabel = Nothing
        Me.qtxtExportedDate.AssociateLabelAutoSize = False
        Me.qtxtExportedDate.AssociateLabelHighlightOnFocus = False
        Me.qtxtExportedDate.AssociateLabelPadding = 0
        Me.qtxtExportedDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtExportedDate.AssociateLabelText = Nothing
        Me.qtxtExportedDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExportedDate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExportedDate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtExportedDate.ChangeBackColorOnFocus = True
        Me.qtxtExportedDate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtExportedDate.Editable = True
        Me.qtxtExportedDate.Enabled = False
        Me.qtxtExportedDate.EnforceLowerCase = False
        Me.qtxtExportedDate.EnforceNormalCase = False
        Me.qtxtExportedDate.EnforceUpperCase = False
        Me.qtxtExportedDate.HasAssociateLabel = False
        Me.qtxtExportedDate.Location = New System.Drawing.Point(214, 259)
        Me.qtxtExportedDate.MaxLength = 9
        Me.qtxtExportedDate.MoneyPrecision = 2
        Me.qtxtExportedDate.Name = "qtxtExportedDate"
        Me.qtxtExportedDate.Size = New System.Drawing.Size(74, 20)
        Me.qtxtExportedDate.TabIndex = 267
        '
        'qtxtAuditDate
        '
        Me.qtxtAuditDate.AllowNegativeNumbers = False
        Me.qtxtAuditDate.AssociateLabel = Nothing
        Me.qtxtAuditDate.AssociateLabelAutoSize = False
        Me.qtxtAuditDate.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuditDate.AssociateLabelPadding = 0
        Me.qtxtAuditDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtAuditDate.AssociateLabelText = Nothing
        Me.qtxtAuditDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuditDate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuditDate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuditDate.ChangeBackColorOnFocus = True
        Me.qtxtAuditDate.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtAuditDate.Editable = True
        Me.qtxtAuditDate.Enabled = False
        Me.qtxtAuditDate.EnforceLowerCase = False
        Me.qtxtAuditDate.EnforceNormalCase = False
        Me.qtxtAuditDate.EnforceUpperCase = False
        Me.qtxtAuditDate.HasAssociateLabel = False
        Me.qtxtAuditDate.Location = New System.Drawing.Point(214, 276)
        Me.qtxtAuditDate.MaxLength = 9
        Me.qtxtAuditDate.MoneyPrecision = 2
        Me.qtxtAuditDate.Name = "qtxtAuditDate"
        Me.qtxtAuditDate.Size = New System.Drawing.Size(74, 20)
        Me.qtxtAuditDate.TabIndex = 268
        '
        'qtxtExportedTime
        '
        Me.qtxtExportedTime.AllowNegativeNumbers = False
        Me.qtxtExportedTime.AssociateLabel = Nothing
        Me.qtxtExportedTime.AssociateLabelAutoSize = False
        Me.qtxtExportedTime.AssociateLabelHighlightOnFocus = False
        Me.qtxtExportedTime.AssociateLabelPadding = 0
        Me.qtxtExportedTime.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtExportedTime.AssociateLabelText = Nothing
        Me.qtxtExportedTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExportedTime.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtExportedTime.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtExportedTime.ChangeBackColorOnFocus = True
        Me.qtxtExportedTime.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtExportedTime.Editable = True
        Me.qtxtExportedTime.Enabled = False
        Me.qtxtExportedTime.EnforceLowerCase = False
        Me.qtxtExportedTime.EnforceNormalCase = False
        Me.qtxtExportedTime.EnforceUpperCase = False
        Me.qtxtExportedTime.HasAssociateLabel = False
        Me.qtxtExportedTime.Location = New System.Drawing.Point(294, 259)
        Me.qtxtExportedTime.MaxLength = 9
        Me.qtxtExportedTime.MoneyPrecision = 2
        Me.qtxtExportedTime.Name = "qtxtExportedTime"
        Me.qtxtExportedTime.Size = New System.Drawing.Size(74, 20)
        Me.qtxtExportedTime.TabIndex = 269
        '
        'qtxtAuditTime
        '
        Me.qtxtAuditTime.AllowNegativeNumbers = False
        Me.qtxtAuditTime.AssociateLabel = Nothing
        Me.qtxtAuditTime.AssociateLabelAutoSize = False
        Me.qtxtAuditTime.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuditTime.AssociateLabelPadding = 0
        Me.qtxtAuditTime.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NorthWest
        Me.qtxtAuditTime.AssociateLabelText = Nothing
        Me.qtxtAuditTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuditTime.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuditTime.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuditTime.ChangeBackColorOnFocus = True
        Me.qtxtAuditTime.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers
        Me.qtxtAuditTime.Editable = True
        Me.qtxtAuditTime.Enabled = False
        Me.qtxtAuditTime.EnforceLowerCase = False
        Me.qtxtAuditTime.EnforceNormalCase = False
        Me.qtxtAuditTime.EnforceUpperCase = False
        Me.qtxtAuditTime.HasAssociateLabel = False
        Me.qtxtAuditTime.Location = New System.Drawing.Point(294, 276)
        Me.qtxtAuditTime.MaxLength = 9
        Me.qtxtAuditTime.MoneyPrecision = 2
        Me.qtxtAuditTime.Name = "qtxtAuditTime"
        Me.qtxtAuditTime.Size = New System.Drawing.Size(74, 20)
        Me.qtxtAuditTime.TabIndex = 270
        '
        'frmEmpMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 388)
        Me.Controls.Add(Me.qtxtAuditTime)
        Me.Controls.Add(Me.qtxtExportedTime)
        Me.Controls.Add(Me.qtxtAuditDate)
        Me.Controls.Add(Me.qtxtExportedDate)
        Me.Controls.Add(Me.qtxtAuditID)
        Me.Controls.Add(Me.qtxtExportedID)
        Me.Controls.Add(Me.TeltanorLabel12)
        Me.Controls.Add(Me.TeltanorLabel11)
        Me.Controls.Add(Me.TeltanorLabel10)
        Me.Controls.Add(Me.TeltanorLabel9)
        Me.Controls.Add(Me.TeltanorLabel7)
        Me.Controls.Add(Me.TeltanorLabel6)
        Me.Controls.Add(Me.qtxtUnitsWorked)
        Me.Controls.Add(Me.TeltanorLabel5)
        Me.Controls.Add(Me.qtxtBudgetCode)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.qtxtCalCode)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.qcmbStatus)
        Me.Controls.Add(Me.TeltanorLabel8)
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.qtxtEmpName)
        Me.Controls.Add(Me.TeltanorLabel4)
        Me.Controls.Add(Me.mskSSN1)
        Me.Controls.Add(Me.TeltanorLabel3)
        Me.Controls.Add(Me.qtxtEmpAccessID)
        Me.Name = "frmEmpMaint"
        Me.Text = "Employee Maintenance"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtEmpName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents mskSSN1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtEmpAccessID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbStatus As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel8 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtCalCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBudgetCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtUnitsWorked As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel9 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel10 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel11 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel12 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtExportedID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtAuditID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtExportedDate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtAuditDate As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtExportedTime As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtAuditTime As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbGetNewEmployee As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmGetNewEmployee As System.Windows.Forms.ToolStripMenuItem
End Class
