<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSCS500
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSCS500))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelCloseF12ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewJobScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePresetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetrievePresetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubmitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowActivePaySchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListPayrollsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpAc = New System.Windows.Forms.ToolStrip()
        Me.tlStrpBttnSave = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnRetrieve = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnClear = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnSubmit = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnPrtScreen = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnClose = New System.Windows.Forms.ToolStripButton()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.qtbCntrlPaySub1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtComments = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.grdMain = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.qtxtRequestor = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtAuthCodeRequested = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdtpEndDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBatchID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdtpExpirationDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdtpStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qcmbDistrict = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtBxRpTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel22 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.qtxtFile = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.qtxtLocation = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qchkExportImmediately = New System.Windows.Forms.CheckBox()
        Me.qtxtAuthorizationCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtReasonCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtSSN = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel36 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.tlStrpAc.SuspendLayout()
        Me.qtbCntrlPaySub1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1004, 24)
        Me.MenuStrip1.TabIndex = 183
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CancelCloseF12ToolStripMenuItem, Me.ViewJobScriptToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'CancelCloseF12ToolStripMenuItem
        '
        Me.CancelCloseF12ToolStripMenuItem.Name = "CancelCloseF12ToolStripMenuItem"
        Me.CancelCloseF12ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.CancelCloseF12ToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.CancelCloseF12ToolStripMenuItem.Text = "Cancel/Close"
        '
        'ViewJobScriptToolStripMenuItem
        '
        Me.ViewJobScriptToolStripMenuItem.Name = "ViewJobScriptToolStripMenuItem"
        Me.ViewJobScriptToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.ViewJobScriptToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ViewJobScriptToolStripMenuItem.Text = "View Job Script "
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SavePresetsToolStripMenuItem, Me.RetrievePresetsToolStripMenuItem, Me.ClearScreenToolStripMenuItem, Me.SubmitToolStripMenuItem, Me.PrintScreenToolStripMenuItem, Me.ShowActivePaySchedulesToolStripMenuItem, Me.ListPayrollsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'SavePresetsToolStripMenuItem
        '
        Me.SavePresetsToolStripMenuItem.Name = "SavePresetsToolStripMenuItem"
        Me.SavePresetsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SavePresetsToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.SavePresetsToolStripMenuItem.Text = "Save Preset"
        '
        'RetrievePresetsToolStripMenuItem
        '
        Me.RetrievePresetsToolStripMenuItem.Name = "RetrievePresetsToolStripMenuItem"
        Me.RetrievePresetsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.RetrievePresetsToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.RetrievePresetsToolStripMenuItem.Text = "Retrieve Preset"
        '
        'ClearScreenToolStripMenuItem
        '
        Me.ClearScreenToolStripMenuItem.Name = "ClearScreenToolStripMenuItem"
        Me.ClearScreenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ClearScreenToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ClearScreenToolStripMenuItem.Text = "Clear Screen"
        '
        'SubmitToolStripMenuItem
        '
        Me.SubmitToolStripMenuItem.Name = "SubmitToolStripMenuItem"
        Me.SubmitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SubmitToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.SubmitToolStripMenuItem.Text = "Submit"
        '
        'PrintScreenToolStripMenuItem
        '
        Me.PrintScreenToolStripMenuItem.Name = "PrintScreenToolStripMenuItem"
        Me.PrintScreenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.PrintScreenToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.PrintScreenToolStripMenuItem.Text = "Print Screen"
        '
        'ShowActivePaySchedulesToolStripMenuItem
        '
        Me.ShowActivePaySchedulesToolStripMenuItem.Name = "ShowActivePaySchedulesToolStripMenuItem"
        Me.ShowActivePaySchedulesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ShowActivePaySchedulesToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ShowActivePaySchedulesToolStripMenuItem.Text = "Show Active Pay Schedules"
        Me.ShowActivePaySchedulesToolStripMenuItem.Visible = False
        '
        'ListPayrollsToolStripMenuItem
        '
        Me.ListPayrollsToolStripMenuItem.Name = "ListPayrollsToolStripMenuItem"
        Me.ListPayrollsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.ListPayrollsToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ListPayrollsToolStripMenuItem.Text = "List Payrolls"
        Me.ListPayrollsToolStripMenuItem.Visible = False
        '
        'tlStrpAc
        '
        Me.tlStrpAc.AutoSize = False
        Me.tlStrpAc.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tlStrpAc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStrpBttnSave, Me.tlStrpBttnRetrieve, Me.tlStrpBttnClear, Me.tlStrpBttnSubmit, Me.tlStrpBttnPrtScreen, Me.tlStrpBttnClose})
        Me.tlStrpAc.Location = New System.Drawing.Point(0, 24)
        Me.tlStrpAc.Name = "tlStrpAc"
        Me.tlStrpAc.Size = New System.Drawing.Size(1004, 31)
        Me.tlStrpAc.Stretch = True
        Me.tlStrpAc.TabIndex = 184
        '
        'tlStrpBttnSave
        '
        Me.tlStrpBttnSave.AutoSize = False
        Me.tlStrpBttnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnSave.Image = CType(resources.GetObject("tlStrpBttnSave.Image"), System.Drawing.Image)
        Me.tlStrpBttnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnSave.Name = "tlStrpBttnSave"
        Me.tlStrpBttnSave.Size = New System.Drawing.Size(31, 31)
        Me.tlStrpBttnSave.Text = "Save Preset"
        '
        'tlStrpBttnRetrieve
        '
        Me.tlStrpBttnRetrieve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnRetrieve.Image = CType(resources.GetObject("tlStrpBttnRetrieve.Image"), System.Drawing.Image)
        Me.tlStrpBttnRetrieve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnRetrieve.Name = "tlStrpBttnRetrieve"
        Me.tlStrpBttnRetrieve.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnRetrieve.Text = "Retrieve Preset"
        '
        'tlStrpBttnClear
        '
        Me.tlStrpBttnClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnClear.Image = CType(resources.GetObject("tlStrpBttnClear.Image"), System.Drawing.Image)
        Me.tlStrpBttnClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnClear.Name = "tlStrpBttnClear"
        Me.tlStrpBttnClear.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnClear.Text = "ToolStripButton1"
        '
        'tlStrpBttnSubmit
        '
        Me.tlStrpBttnSubmit.AutoSize = False
        Me.tlStrpBttnSubmit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnSubmit.Image = CType(resources.GetObject("tlStrpBttnSubmit.Image"), System.Drawing.Image)
        Me.tlStrpBttnSubmit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnSubmit.Name = "tlStrpBttnSubmit"
        Me.tlStrpBttnSubmit.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnSubmit.Text = "Submit"
        '
        'tlStrpBttnPrtScreen
        '
        Me.tlStrpBttnPrtScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnPrtScreen.Image = CType(resources.GetObject("tlStrpBttnPrtScreen.Image"), System.Drawing.Image)
        Me.tlStrpBttnPrtScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnPrtScreen.Name = "tlStrpBttnPrtScreen"
        Me.tlStrpBttnPrtScreen.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnPrtScreen.Text = "ToolStripButton1"
        '
        'tlStrpBttnClose
        '
        Me.tlStrpBttnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnClose.Image = CType(resources.GetObject("tlStrpBttnClose.Image"), System.Drawing.Image)
        Me.tlStrpBttnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnClose.Name = "tlStrpBttnClose"
        Me.tlStrpBttnClose.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnClose.Text = "ToolStripButton1"
        '
        'qtbCntrlPaySub1
        '
        Me.qtbCntrlPaySub1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbCntrlPaySub1.Controls.Add(Me.TabPage1)
        Me.qtbCntrlPaySub1.Controls.Add(Me.TabPage2)
        Me.qtbCntrlPaySub1.Location = New System.Drawing.Point(59, 84)
        Me.qtbCntrlPaySub1.Name = "qtbCntrlPaySub1"
        Me.qtbCntrlPaySub1.SelectedIndex = 0
        Me.qtbCntrlPaySub1.Size = New System.Drawing.Size(895, 536)
        Me.qtbCntrlPaySub1.TabIndex = 246
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TeltanorLabel11)
        Me.TabPage1.Controls.Add(Me.txtComments)
        Me.TabPage1.Controls.Add(Me.grdMain)
        Me.TabPage1.Controls.Add(Me.qtxtRequestor)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel10)
        Me.TabPage1.Controls.Add(Me.qtxtAuthCodeRequested)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel1)
        Me.TabPage1.Controls.Add(Me.qdtpEndDate)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel9)
        Me.TabPage1.Controls.Add(Me.qtxtBatchID)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel8)
        Me.TabPage1.Controls.Add(Me.qtxtYear)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel7)
        Me.TabPage1.Controls.Add(Me.qdtpExpirationDate)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel4)
        Me.TabPage1.Controls.Add(Me.qdtpStartDate)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel6)
        Me.TabPage1.Controls.Add(Me.qcmbDistrict)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel34)
        Me.TabPage1.Controls.Add(Me.qtxtBxRpTitle)
        Me.TabPage1.Controls.Add(Me.TeltanorLabel22)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(887, 510)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "District Selection"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TeltanorLabel11
        '
        Me.TeltanorLabel11.AutoSize = True
        Me.TeltanorLabel11.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel11.BorderWidth = 1.3!
        Me.TeltanorLabel11.Location = New System.Drawing.Point(39, 154)
        Me.TeltanorLabel11.Name = "TeltanorLabel11"
        Me.TeltanorLabel11.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.Size = New System.Drawing.Size(54, 13)
        Me.TeltanorLabel11.TabIndex = 268
        Me.TeltanorLabel11.Text = "Comment:"
        Me.TeltanorLabel11.WillDrawBorder = True
        '
        'txtComments
        '
        Me.txtComments.AllowNegativeNumbers = False
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.AssociateLabel = Nothing
        Me.txtComments.AssociateLabelAutoSize = False
        Me.txtComments.AssociateLabelHighlightOnFocus = False
        Me.txtComments.AssociateLabelPadding = 0
        Me.txtComments.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtComments.AssociateLabelText = Nothing
        Me.txtComments.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtComments.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtComments.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtComments.ChangeBackColorOnFocus = True
        Me.txtComments.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.txtComments.Editable = True
        Me.txtComments.EnforceLowerCase = False
        Me.txtComments.EnforceNormalCase = False
        Me.txtComments.EnforceUpperCase = False
        Me.txtComments.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.HasAssociateLabel = False
        Me.txtComments.Location = New System.Drawing.Point(54, 172)
        Me.txtComments.MaxLength = 200
        Me.txtComments.MoneyPrecision = 2
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(810, 65)
        Me.txtComments.StripTabsAndNewlinesFromClipboardText = False
        Me.txtComments.StripTabsFromClipboardText = True
        Me.txtComments.TabIndex = 10
        '
        'grdMain
        '
        Me.grdMain.AllowAddNew = False
        Me.grdMain.AllowUserToAddRows = False
        Me.grdMain.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdMain.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMain.AutoTabInReadOnlyCell = False
        Me.grdMain.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdMain.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMain.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.All
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdMain.Editable = False
        Me.grdMain.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMain.FileSaveLocation = ""
        Me.grdMain.GlobalGLDSYSDistrict = Nothing
        Me.grdMain.GridBold = False
        Me.grdMain.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMain.GrowingCombo = False
        Me.grdMain.HeaderBold = False
        Me.grdMain.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMain.ImportAllowFixedLengthFile = False
        Me.grdMain.ImportAppendData = True
        Me.grdMain.ImportBypassRowsWithDuplicateData = False
        Me.grdMain.ImportColumns = CType(0, Short)
        Me.grdMain.ImportFileLocation = Nothing
        Me.grdMain.ImportFixedLengthFileFilter = ""
        Me.grdMain.ImportFixedLengthFileFilterCol = -1
        Me.grdMain.ImportMaximumRows = 10000
        Me.grdMain.ImportProcessEveryAcctLine = False
        Me.grdMain.ImportRemoveHeader = True
        Me.grdMain.ImportReturnFixedLengthFileRow = False
        Me.grdMain.InterceptTabs = True
        Me.grdMain.JustCalculateNoOfPages = False
        Me.grdMain.Location = New System.Drawing.Point(54, 243)
        Me.grdMain.MultiSelect = False
        Me.grdMain.Name = "grdMain"
        Me.grdMain.Persistence = False
        Me.grdMain.PresetNewAccountClassColumnWithWildCards = False
        Me.grdMain.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdMain.RowHeight = 22
        Me.grdMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdMain.Size = New System.Drawing.Size(810, 251)
        Me.grdMain.SmartCombo = False
        Me.grdMain.TabIndex = 11
        Me.grdMain.WordWrap = True
        '
        'qtxtRequestor
        '
        Me.qtxtRequestor.AllowNegativeNumbers = False
        Me.qtxtRequestor.AssociateLabel = Nothing
        Me.qtxtRequestor.AssociateLabelAutoSize = False
        Me.qtxtRequestor.AssociateLabelHighlightOnFocus = False
        Me.qtxtRequestor.AssociateLabelPadding = 0
        Me.qtxtRequestor.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtRequestor.AssociateLabelText = Nothing
        Me.qtxtRequestor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtRequestor.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtRequestor.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtRequestor.ChangeBackColorOnFocus = True
        Me.qtxtRequestor.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtRequestor.Editable = True
        Me.qtxtRequestor.EnforceLowerCase = False
        Me.qtxtRequestor.EnforceNormalCase = False
        Me.qtxtRequestor.EnforceUpperCase = False
        Me.qtxtRequestor.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtRequestor.HasAssociateLabel = False
        Me.qtxtRequestor.Location = New System.Drawing.Point(100, 125)
        Me.qtxtRequestor.MaxLength = 64
        Me.qtxtRequestor.MoneyPrecision = 2
        Me.qtxtRequestor.Name = "qtxtRequestor"
        Me.qtxtRequestor.Size = New System.Drawing.Size(460, 21)
        Me.qtxtRequestor.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtRequestor.StripTabsFromClipboardText = True
        Me.qtxtRequestor.TabIndex = 9
        '
        'TeltanorLabel10
        '
        Me.TeltanorLabel10.AutoSize = True
        Me.TeltanorLabel10.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel10.BorderWidth = 1.3!
        Me.TeltanorLabel10.Location = New System.Drawing.Point(35, 129)
        Me.TeltanorLabel10.Name = "TeltanorLabel10"
        Me.TeltanorLabel10.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.Size = New System.Drawing.Size(59, 13)
        Me.TeltanorLabel10.TabIndex = 265
        Me.TeltanorLabel10.Text = "Requestor:"
        Me.TeltanorLabel10.WillDrawBorder = True
        '
        'qtxtAuthCodeRequested
        '
        Me.qtxtAuthCodeRequested.AllowNegativeNumbers = False
        Me.qtxtAuthCodeRequested.AssociateLabel = Nothing
        Me.qtxtAuthCodeRequested.AssociateLabelAutoSize = False
        Me.qtxtAuthCodeRequested.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuthCodeRequested.AssociateLabelPadding = 0
        Me.qtxtAuthCodeRequested.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtAuthCodeRequested.AssociateLabelText = Nothing
        Me.qtxtAuthCodeRequested.BackColor = System.Drawing.Color.White
        Me.qtxtAuthCodeRequested.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthCodeRequested.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuthCodeRequested.ChangeBackColorOnFocus = True
        Me.qtxtAuthCodeRequested.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.qtxtAuthCodeRequested.Editable = True
        Me.qtxtAuthCodeRequested.EnforceLowerCase = False
        Me.qtxtAuthCodeRequested.EnforceNormalCase = False
        Me.qtxtAuthCodeRequested.EnforceUpperCase = False
        Me.qtxtAuthCodeRequested.HasAssociateLabel = False
        Me.qtxtAuthCodeRequested.Location = New System.Drawing.Point(466, 99)
        Me.qtxtAuthCodeRequested.MaxLength = 4
        Me.qtxtAuthCodeRequested.MoneyPrecision = 2
        Me.qtxtAuthCodeRequested.Name = "qtxtAuthCodeRequested"
        Me.qtxtAuthCodeRequested.Size = New System.Drawing.Size(52, 20)
        Me.qtxtAuthCodeRequested.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtAuthCodeRequested.StripTabsFromClipboardText = True
        Me.qtxtAuthCodeRequested.TabIndex = 8
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(301, 102)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(159, 13)
        Me.TeltanorLabel1.TabIndex = 263
        Me.TeltanorLabel1.Text = "Authorization Codes Requested:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qdtpEndDate
        '
        Me.qdtpEndDate.AssociateLabel = Nothing
        Me.qdtpEndDate.AssociateLabelAutoSize = False
        Me.qdtpEndDate.AssociateLabelHighlightOnFocus = False
        Me.qdtpEndDate.AssociateLabelPadding = 0
        Me.qdtpEndDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdtpEndDate.AssociateLabelText = Nothing
        Me.qdtpEndDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtpEndDate.ChangeBackColorOnFocus = True
        Me.qdtpEndDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtpEndDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NotSet
        Me.qdtpEndDate.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdtpEndDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.IsoDate
        Me.qdtpEndDate.Editable = True
        Me.qdtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtpEndDate.HasAssociateLabel = False
        Me.qdtpEndDate.Location = New System.Drawing.Point(274, 72)
        Me.qdtpEndDate.Name = "qdtpEndDate"
        Me.qdtpEndDate.Size = New System.Drawing.Size(94, 20)
        Me.qdtpEndDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdtpEndDate.TabIndex = 5
        Me.qdtpEndDate.TabStop = False
        Me.qdtpEndDate.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel9.Location = New System.Drawing.Point(210, 75)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(55, 13)
        Me.TeltanorLabel9.TabIndex = 259
        Me.TeltanorLabel9.Tag = ""
        Me.TeltanorLabel9.Text = "End Date:"
        Me.TeltanorLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'qtxtBatchID
        '
        Me.qtxtBatchID.AllowNegativeNumbers = False
        Me.qtxtBatchID.AssociateLabel = Nothing
        Me.qtxtBatchID.AssociateLabelAutoSize = False
        Me.qtxtBatchID.AssociateLabelHighlightOnFocus = False
        Me.qtxtBatchID.AssociateLabelPadding = 0
        Me.qtxtBatchID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtBatchID.AssociateLabelText = Nothing
        Me.qtxtBatchID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatchID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBatchID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBatchID.ChangeBackColorOnFocus = True
        Me.qtxtBatchID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtBatchID.Editable = True
        Me.qtxtBatchID.Enabled = False
        Me.qtxtBatchID.EnforceLowerCase = False
        Me.qtxtBatchID.EnforceNormalCase = False
        Me.qtxtBatchID.EnforceUpperCase = False
        Me.qtxtBatchID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtBatchID.HasAssociateLabel = False
        Me.qtxtBatchID.Location = New System.Drawing.Point(544, 19)
        Me.qtxtBatchID.MaxLength = 16
        Me.qtxtBatchID.MoneyPrecision = 2
        Me.qtxtBatchID.Name = "qtxtBatchID"
        Me.qtxtBatchID.Size = New System.Drawing.Size(128, 21)
        Me.qtxtBatchID.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBatchID.StripTabsFromClipboardText = True
        Me.qtxtBatchID.TabIndex = 2
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(486, 23)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(52, 13)
        Me.TeltanorLabel8.TabIndex = 257
        Me.TeltanorLabel8.Text = "Batch ID:"
        Me.TeltanorLabel8.WillDrawBorder = True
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
        Me.qtxtYear.BackColor = System.Drawing.Color.White
        Me.qtxtYear.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtYear.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtYear.ChangeBackColorOnFocus = True
        Me.qtxtYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.qtxtYear.Editable = True
        Me.qtxtYear.EnforceLowerCase = False
        Me.qtxtYear.EnforceNormalCase = False
        Me.qtxtYear.EnforceUpperCase = False
        Me.qtxtYear.HasAssociateLabel = False
        Me.qtxtYear.Location = New System.Drawing.Point(421, 19)
        Me.qtxtYear.MaxLength = 4
        Me.qtxtYear.MoneyPrecision = 2
        Me.qtxtYear.Name = "qtxtYear"
        Me.qtxtYear.Size = New System.Drawing.Size(52, 20)
        Me.qtxtYear.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtYear.StripTabsFromClipboardText = True
        Me.qtxtYear.TabIndex = 1
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(353, 23)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(62, 13)
        Me.TeltanorLabel7.TabIndex = 255
        Me.TeltanorLabel7.Text = "Fiscal Year:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'qdtpExpirationDate
        '
        Me.qdtpExpirationDate.AssociateLabel = Nothing
        Me.qdtpExpirationDate.AssociateLabelAutoSize = False
        Me.qdtpExpirationDate.AssociateLabelHighlightOnFocus = False
        Me.qdtpExpirationDate.AssociateLabelPadding = 0
        Me.qdtpExpirationDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdtpExpirationDate.AssociateLabelText = Nothing
        Me.qdtpExpirationDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtpExpirationDate.ChangeBackColorOnFocus = True
        Me.qdtpExpirationDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtpExpirationDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NotSet
        Me.qdtpExpirationDate.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdtpExpirationDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.IsoDate
        Me.qdtpExpirationDate.Editable = True
        Me.qdtpExpirationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtpExpirationDate.HasAssociateLabel = False
        Me.qdtpExpirationDate.Location = New System.Drawing.Point(466, 72)
        Me.qdtpExpirationDate.Name = "qdtpExpirationDate"
        Me.qdtpExpirationDate.Size = New System.Drawing.Size(94, 20)
        Me.qdtpExpirationDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdtpExpirationDate.TabIndex = 6
        Me.qdtpExpirationDate.TabStop = False
        Me.qdtpExpirationDate.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel4.Location = New System.Drawing.Point(378, 75)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(82, 13)
        Me.TeltanorLabel4.TabIndex = 254
        Me.TeltanorLabel4.Tag = ""
        Me.TeltanorLabel4.Text = "Expiration Date:"
        Me.TeltanorLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'qdtpStartDate
        '
        Me.qdtpStartDate.AssociateLabel = Nothing
        Me.qdtpStartDate.AssociateLabelAutoSize = False
        Me.qdtpStartDate.AssociateLabelHighlightOnFocus = False
        Me.qdtpStartDate.AssociateLabelPadding = 0
        Me.qdtpStartDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdtpStartDate.AssociateLabelText = Nothing
        Me.qdtpStartDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtpStartDate.ChangeBackColorOnFocus = True
        Me.qdtpStartDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtpStartDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NotSet
        Me.qdtpStartDate.DateOnScreen = New Date(2007, 6, 11, 0, 0, 0, 0)
        Me.qdtpStartDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.IsoDate
        Me.qdtpStartDate.Editable = True
        Me.qdtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtpStartDate.HasAssociateLabel = False
        Me.qdtpStartDate.Location = New System.Drawing.Point(100, 72)
        Me.qdtpStartDate.Name = "qdtpStartDate"
        Me.qdtpStartDate.Size = New System.Drawing.Size(94, 20)
        Me.qdtpStartDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdtpStartDate.TabIndex = 4
        Me.qdtpStartDate.TabStop = False
        Me.qdtpStartDate.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel6.Location = New System.Drawing.Point(36, 75)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(58, 13)
        Me.TeltanorLabel6.TabIndex = 253
        Me.TeltanorLabel6.Tag = ""
        Me.TeltanorLabel6.Text = "Start Date:"
        Me.TeltanorLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel6.WillDrawBorder = True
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
        Me.qcmbDistrict.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.Decrease
        Me.qcmbDistrict.HasAssociateLabel = False
        Me.qcmbDistrict.IsMasterFile = False
        Me.qcmbDistrict.Location = New System.Drawing.Point(100, 19)
        Me.qcmbDistrict.Name = "qcmbDistrict"
        Me.qcmbDistrict.Size = New System.Drawing.Size(241, 21)
        Me.qcmbDistrict.TabIndex = 0
        '
        'TeltanorLabel34
        '
        Me.TeltanorLabel34.AutoSize = True
        Me.TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel34.BorderWidth = 1.3!
        Me.TeltanorLabel34.Location = New System.Drawing.Point(51, 22)
        Me.TeltanorLabel34.Name = "TeltanorLabel34"
        Me.TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel34.Size = New System.Drawing.Size(42, 13)
        Me.TeltanorLabel34.TabIndex = 252
        Me.TeltanorLabel34.Text = "District:"
        Me.TeltanorLabel34.WillDrawBorder = True
        '
        'qtxtBxRpTitle
        '
        Me.qtxtBxRpTitle.AllowNegativeNumbers = False
        Me.qtxtBxRpTitle.AssociateLabel = Nothing
        Me.qtxtBxRpTitle.AssociateLabelAutoSize = False
        Me.qtxtBxRpTitle.AssociateLabelHighlightOnFocus = False
        Me.qtxtBxRpTitle.AssociateLabelPadding = 0
        Me.qtxtBxRpTitle.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtBxRpTitle.AssociateLabelText = Nothing
        Me.qtxtBxRpTitle.BackColor = System.Drawing.Color.White
        Me.qtxtBxRpTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtBxRpTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtBxRpTitle.ChangeBackColorOnFocus = True
        Me.qtxtBxRpTitle.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtBxRpTitle.Editable = True
        Me.qtxtBxRpTitle.EnforceLowerCase = False
        Me.qtxtBxRpTitle.EnforceNormalCase = False
        Me.qtxtBxRpTitle.EnforceUpperCase = False
        Me.qtxtBxRpTitle.HasAssociateLabel = False
        Me.qtxtBxRpTitle.Location = New System.Drawing.Point(100, 46)
        Me.qtxtBxRpTitle.MaxLength = 50
        Me.qtxtBxRpTitle.MoneyPrecision = 2
        Me.qtxtBxRpTitle.Name = "qtxtBxRpTitle"
        Me.qtxtBxRpTitle.Size = New System.Drawing.Size(460, 20)
        Me.qtxtBxRpTitle.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtBxRpTitle.StripTabsFromClipboardText = True
        Me.qtxtBxRpTitle.TabIndex = 3
        '
        'TeltanorLabel22
        '
        Me.TeltanorLabel22.AutoSize = True
        Me.TeltanorLabel22.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel22.BorderWidth = 1.3!
        Me.TeltanorLabel22.Location = New System.Drawing.Point(31, 49)
        Me.TeltanorLabel22.Name = "TeltanorLabel22"
        Me.TeltanorLabel22.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.Size = New System.Drawing.Size(62, 13)
        Me.TeltanorLabel22.TabIndex = 251
        Me.TeltanorLabel22.Text = "Report Title"
        Me.TeltanorLabel22.WillDrawBorder = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.qtxtFile)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.qtxtLocation)
        Me.TabPage2.Controls.Add(Me.TeltanorLabel2)
        Me.TabPage2.Controls.Add(Me.qchkExportImmediately)
        Me.TabPage2.Controls.Add(Me.qtxtAuthorizationCode)
        Me.TabPage2.Controls.Add(Me.TeltanorLabel5)
        Me.TabPage2.Controls.Add(Me.qtxtReasonCode)
        Me.TabPage2.Controls.Add(Me.TeltanorLabel3)
        Me.TabPage2.Controls.Add(Me.qtxtSSN)
        Me.TabPage2.Controls.Add(Me.TeltanorLabel36)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(887, 510)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Additional Info"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'qtxtFile
        '
        Me.qtxtFile.AllowNegativeNumbers = False
        Me.qtxtFile.AssociateLabel = Nothing
        Me.qtxtFile.AssociateLabelAutoSize = False
        Me.qtxtFile.AssociateLabelHighlightOnFocus = False
        Me.qtxtFile.AssociateLabelPadding = 0
        Me.qtxtFile.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtFile.AssociateLabelText = Nothing
        Me.qtxtFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtFile.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtFile.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtFile.ChangeBackColorOnFocus = True
        Me.qtxtFile.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtFile.Editable = True
        Me.qtxtFile.EnforceLowerCase = False
        Me.qtxtFile.EnforceNormalCase = False
        Me.qtxtFile.EnforceUpperCase = False
        Me.qtxtFile.HasAssociateLabel = False
        Me.qtxtFile.Location = New System.Drawing.Point(552, 53)
        Me.qtxtFile.MaxLength = 40
        Me.qtxtFile.MoneyPrecision = 2
        Me.qtxtFile.Name = "qtxtFile"
        Me.qtxtFile.Size = New System.Drawing.Size(329, 20)
        Me.qtxtFile.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtFile.StripTabsFromClipboardText = True
        Me.qtxtFile.TabIndex = 265
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(485, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 264
        Me.Label1.Text = "File Name: "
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
        Me.qtxtLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLocation.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtLocation.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtLocation.ChangeBackColorOnFocus = True
        Me.qtxtLocation.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtLocation.Editable = True
        Me.qtxtLocation.EnforceLowerCase = False
        Me.qtxtLocation.EnforceNormalCase = False
        Me.qtxtLocation.EnforceUpperCase = False
        Me.qtxtLocation.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtLocation.HasAssociateLabel = False
        Me.qtxtLocation.Location = New System.Drawing.Point(339, 25)
        Me.qtxtLocation.MaxLength = 16
        Me.qtxtLocation.MoneyPrecision = 2
        Me.qtxtLocation.Name = "qtxtLocation"
        Me.qtxtLocation.Size = New System.Drawing.Size(128, 21)
        Me.qtxtLocation.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtLocation.StripTabsFromClipboardText = True
        Me.qtxtLocation.TabIndex = 1
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(282, 29)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(51, 13)
        Me.TeltanorLabel2.TabIndex = 263
        Me.TeltanorLabel2.Text = "Location:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'qchkExportImmediately
        '
        Me.qchkExportImmediately.AutoSize = True
        Me.qchkExportImmediately.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkExportImmediately.Location = New System.Drawing.Point(361, 52)
        Me.qchkExportImmediately.Name = "qchkExportImmediately"
        Me.qchkExportImmediately.Size = New System.Drawing.Size(106, 17)
        Me.qchkExportImmediately.TabIndex = 4
        Me.qchkExportImmediately.Text = "Export Imediately"
        Me.qchkExportImmediately.UseVisualStyleBackColor = True
        '
        'qtxtAuthorizationCode
        '
        Me.qtxtAuthorizationCode.AllowNegativeNumbers = False
        Me.qtxtAuthorizationCode.AssociateLabel = Nothing
        Me.qtxtAuthorizationCode.AssociateLabelAutoSize = False
        Me.qtxtAuthorizationCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtAuthorizationCode.AssociateLabelPadding = 0
        Me.qtxtAuthorizationCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtAuthorizationCode.AssociateLabelText = Nothing
        Me.qtxtAuthorizationCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthorizationCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAuthorizationCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAuthorizationCode.ChangeBackColorOnFocus = True
        Me.qtxtAuthorizationCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.qtxtAuthorizationCode.Editable = True
        Me.qtxtAuthorizationCode.EnforceLowerCase = False
        Me.qtxtAuthorizationCode.EnforceNormalCase = False
        Me.qtxtAuthorizationCode.EnforceUpperCase = False
        Me.qtxtAuthorizationCode.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtAuthorizationCode.HasAssociateLabel = False
        Me.qtxtAuthorizationCode.Location = New System.Drawing.Point(130, 52)
        Me.qtxtAuthorizationCode.MaxLength = 20
        Me.qtxtAuthorizationCode.MoneyPrecision = 2
        Me.qtxtAuthorizationCode.Name = "qtxtAuthorizationCode"
        Me.qtxtAuthorizationCode.Size = New System.Drawing.Size(128, 21)
        Me.qtxtAuthorizationCode.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtAuthorizationCode.StripTabsFromClipboardText = True
        Me.qtxtAuthorizationCode.TabIndex = 3
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(24, 56)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(99, 13)
        Me.TeltanorLabel5.TabIndex = 239
        Me.TeltanorLabel5.Text = "Authorization Code:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'qtxtReasonCode
        '
        Me.qtxtReasonCode.AllowNegativeNumbers = False
        Me.qtxtReasonCode.AssociateLabel = Nothing
        Me.qtxtReasonCode.AssociateLabelAutoSize = False
        Me.qtxtReasonCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtReasonCode.AssociateLabelPadding = 0
        Me.qtxtReasonCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtReasonCode.AssociateLabelText = Nothing
        Me.qtxtReasonCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReasonCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReasonCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtReasonCode.ChangeBackColorOnFocus = True
        Me.qtxtReasonCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtReasonCode.Editable = True
        Me.qtxtReasonCode.EnforceLowerCase = False
        Me.qtxtReasonCode.EnforceNormalCase = False
        Me.qtxtReasonCode.EnforceUpperCase = False
        Me.qtxtReasonCode.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtReasonCode.HasAssociateLabel = False
        Me.qtxtReasonCode.Location = New System.Drawing.Point(618, 25)
        Me.qtxtReasonCode.MaxLength = 16
        Me.qtxtReasonCode.MoneyPrecision = 2
        Me.qtxtReasonCode.Name = "qtxtReasonCode"
        Me.qtxtReasonCode.Size = New System.Drawing.Size(128, 21)
        Me.qtxtReasonCode.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtReasonCode.StripTabsFromClipboardText = True
        Me.qtxtReasonCode.TabIndex = 2
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(536, 29)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(75, 13)
        Me.TeltanorLabel3.TabIndex = 232
        Me.TeltanorLabel3.Text = "Reason Code:"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'qtxtSSN
        '
        Me.qtxtSSN.AllowNegativeNumbers = False
        Me.qtxtSSN.AssociateLabel = Nothing
        Me.qtxtSSN.AssociateLabelAutoSize = False
        Me.qtxtSSN.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN.AssociateLabelPadding = 0
        Me.qtxtSSN.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSSN.AssociateLabelText = Nothing
        Me.qtxtSSN.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN.ChangeBackColorOnFocus = True
        Me.qtxtSSN.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtSSN.Editable = True
        Me.qtxtSSN.EnforceLowerCase = False
        Me.qtxtSSN.EnforceNormalCase = False
        Me.qtxtSSN.EnforceUpperCase = False
        Me.qtxtSSN.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN.HasAssociateLabel = False
        Me.qtxtSSN.Location = New System.Drawing.Point(130, 25)
        Me.qtxtSSN.MaxLength = 11
        Me.qtxtSSN.MoneyPrecision = 2
        Me.qtxtSSN.Name = "qtxtSSN"
        Me.qtxtSSN.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN.StripTabsFromClipboardText = True
        Me.qtxtSSN.TabIndex = 0
        '
        'TeltanorLabel36
        '
        Me.TeltanorLabel36.AutoSize = True
        Me.TeltanorLabel36.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel36.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel36.BorderWidth = 1.3!
        Me.TeltanorLabel36.Location = New System.Drawing.Point(56, 29)
        Me.TeltanorLabel36.Name = "TeltanorLabel36"
        Me.TeltanorLabel36.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel36.Size = New System.Drawing.Size(70, 13)
        Me.TeltanorLabel36.TabIndex = 228
        Me.TeltanorLabel36.Text = "Employee ID:"
        Me.TeltanorLabel36.WillDrawBorder = True
        '
        'frmSCS500
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 662)
        Me.Controls.Add(Me.qtbCntrlPaySub1)
        Me.Controls.Add(Me.tlStrpAc)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(906, 566)
        Me.Name = "frmSCS500"
        Me.Text = "Authorization Code Generation"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlStrpAc.ResumeLayout(False)
        Me.tlStrpAc.PerformLayout()
        Me.qtbCntrlPaySub1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelCloseF12ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewJobScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePresetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetrievePresetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubmitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowActivePaySchedulesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListPayrollsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpAc As System.Windows.Forms.ToolStrip
    Friend WithEvents tlStrpBttnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnSubmit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnPrtScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents qtbCntrlPaySub1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents qdtpEndDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel9 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBatchID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel8 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtYear As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdtpExpirationDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdtpStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qcmbDistrict As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel34 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtBxRpTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel22 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grdMain As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qtxtRequestor As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel10 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtAuthCodeRequested As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qchkExportImmediately As System.Windows.Forms.CheckBox
    Friend WithEvents qtxtAuthorizationCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtReasonCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtSSN As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel36 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtComments As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel11 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtLocation As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtFile As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
