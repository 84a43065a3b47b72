<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNodeData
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNodeData))
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorClearMenu = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNavigation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparatorClearBar = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ssMessage = New System.Windows.Forms.StatusStrip()
        Me.tslNode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslMode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stStatus = New System.Windows.Forms.StatusStrip()
        Me.tslDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPeers = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboPeers = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.chkPOAssign = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.cboDefReferral = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.chkEvalRoute = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.cboRule = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.chkUseInRoute = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.cboAppQueue = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.txtRuleName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtAppQueueName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblDefReferral = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblRule = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblAppQueue = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtNameAbbr = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblNameAbbr = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblName = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblNode = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtNode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRotate = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ssMessage.SuspendLayout()
        Me.stStatus.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmNavigation})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(681, 24)
        Me.mnuMain.TabIndex = 1
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSave, Me.tsmSaveClose, Me.ToolStripSeparatorClearMenu, Me.tsmClear, Me.ToolStripSeparator3, Me.tsmPrint, Me.ToolStripSeparator4, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSave.Size = New System.Drawing.Size(203, 22)
        Me.tsmSave.Text = "Save"
        Me.tsmSave.ToolTipText = "Save this Form"
        '
        'tsmSaveClose
        '
        Me.tsmSaveClose.Name = "tsmSaveClose"
        Me.tsmSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmSaveClose.Size = New System.Drawing.Size(203, 22)
        Me.tsmSaveClose.Text = "Save and Close"
        Me.tsmSaveClose.ToolTipText = "Save and Close this Form"
        '
        'ToolStripSeparatorClearMenu
        '
        Me.ToolStripSeparatorClearMenu.Name = "ToolStripSeparatorClearMenu"
        Me.ToolStripSeparatorClearMenu.Size = New System.Drawing.Size(200, 6)
        Me.ToolStripSeparatorClearMenu.Visible = False
        '
        'tsmClear
        '
        Me.tsmClear.Enabled = False
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmClear.Size = New System.Drawing.Size(203, 22)
        Me.tsmClear.Text = "Clear"
        Me.tsmClear.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(200, 6)
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(203, 22)
        Me.tsmPrint.Text = "Print.."
        Me.tsmPrint.ToolTipText = "Print this Form"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(200, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(203, 22)
        Me.tsmClose.Text = "Close"
        Me.tsmClose.ToolTipText = "Close this Form"
        '
        'tsmNavigation
        '
        Me.tsmNavigation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFirst, Me.tsmPrevious, Me.tsmNext, Me.tsmLast})
        Me.tsmNavigation.Name = "tsmNavigation"
        Me.tsmNavigation.Size = New System.Drawing.Size(70, 20)
        Me.tsmNavigation.Text = "&Navigation"
        '
        'tsmFirst
        '
        Me.tsmFirst.Name = "tsmFirst"
        Me.tsmFirst.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmFirst.Size = New System.Drawing.Size(183, 22)
        Me.tsmFirst.Text = "First Node"
        Me.tsmFirst.ToolTipText = "First Node"
        '
        'tsmPrevious
        '
        Me.tsmPrevious.AutoToolTip = True
        Me.tsmPrevious.Name = "tsmPrevious"
        Me.tsmPrevious.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmPrevious.Size = New System.Drawing.Size(183, 22)
        Me.tsmPrevious.Text = "Previous Node"
        '
        'tsmNext
        '
        Me.tsmNext.AutoToolTip = True
        Me.tsmNext.Name = "tsmNext"
        Me.tsmNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmNext.Size = New System.Drawing.Size(183, 22)
        Me.tsmNext.Text = "Next Node"
        '
        'tsmLast
        '
        Me.tsmLast.AutoToolTip = True
        Me.tsmLast.Name = "tsmLast"
        Me.tsmLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmLast.Size = New System.Drawing.Size(183, 22)
        Me.tsmLast.Text = "Last Node"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSaveClose, Me.tsbClose, Me.ToolStripSeparator1, Me.tsbClear, Me.ToolStripSeparatorClearBar, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast, Me.ToolStripSeparator2, Me.tsbPrintForm, Me.ToolStripSeparator6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(681, 31)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbSave
        '
        Me.tsbSave.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(59, 28)
        Me.tsbSave.Text = "Save"
        Me.tsbSave.ToolTipText = "Close this Form"
        '
        'tsbSaveClose
        '
        Me.tsbSaveClose.Image = CType(resources.GetObject("tsbSaveClose.Image"), System.Drawing.Image)
        Me.tsbSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveClose.Name = "tsbSaveClose"
        Me.tsbSaveClose.Size = New System.Drawing.Size(109, 28)
        Me.tsbSaveClose.Text = "Save and Close"
        '
        'tsbClose
        '
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(61, 28)
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbClear
        '
        Me.tsbClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClear.Enabled = False
        Me.tsbClear.Image = CType(resources.GetObject("tsbClear.Image"), System.Drawing.Image)
        Me.tsbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Size = New System.Drawing.Size(28, 28)
        Me.tsbClear.Text = "Clear"
        Me.tsbClear.Visible = False
        '
        'ToolStripSeparatorClearBar
        '
        Me.ToolStripSeparatorClearBar.Name = "ToolStripSeparatorClearBar"
        Me.ToolStripSeparatorClearBar.Size = New System.Drawing.Size(6, 31)
        Me.ToolStripSeparatorClearBar.Visible = False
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
        'tsbPrintForm
        '
        Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"), System.Drawing.Image)
        Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintForm.Name = "tsbPrintForm"
        Me.tsbPrintForm.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintForm.Text = "Print this Form"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'ssMessage
        '
        Me.ssMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssMessage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslNode, Me.tslMode})
        Me.ssMessage.Location = New System.Drawing.Point(0, 55)
        Me.ssMessage.Name = "ssMessage"
        Me.ssMessage.Size = New System.Drawing.Size(681, 22)
        Me.ssMessage.TabIndex = 4
        Me.ssMessage.Text = "StatusStrip1"
        '
        'tslNode
        '
        Me.tslNode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslNode.Name = "tslNode"
        Me.tslNode.Size = New System.Drawing.Size(601, 17)
        Me.tslNode.Spring = True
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
        Me.stStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslDate, Me.tslTime, Me.tslInfo})
        Me.stStatus.Location = New System.Drawing.Point(0, 344)
        Me.stStatus.Name = "stStatus"
        Me.stStatus.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.stStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.stStatus.ShowItemToolTips = True
        Me.stStatus.Size = New System.Drawing.Size(681, 22)
        Me.stStatus.TabIndex = 11
        Me.stStatus.Text = "StatusStrip1"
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
        Me.tslDate.Size = New System.Drawing.Size(136, 17)
        Me.tslDate.Text = "ToolStripStatusLabel1"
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
        Me.tslTime.Size = New System.Drawing.Size(136, 17)
        Me.tslTime.Text = "ToolStripStatusLabel1"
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
        Me.tslInfo.Size = New System.Drawing.Size(136, 17)
        Me.tslInfo.Text = "ToolStripStatusLabel2"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.lblPeers)
        Me.GroupBox1.Controls.Add(Me.cboPeers)
        Me.GroupBox1.Controls.Add(Me.chkPOAssign)
        Me.GroupBox1.Controls.Add(Me.cboDefReferral)
        Me.GroupBox1.Controls.Add(Me.chkEvalRoute)
        Me.GroupBox1.Controls.Add(Me.cboRule)
        Me.GroupBox1.Controls.Add(Me.chkUseInRoute)
        Me.GroupBox1.Controls.Add(Me.cboAppQueue)
        Me.GroupBox1.Controls.Add(Me.txtRuleName)
        Me.GroupBox1.Controls.Add(Me.txtAppQueueName)
        Me.GroupBox1.Controls.Add(Me.lblDefReferral)
        Me.GroupBox1.Controls.Add(Me.lblRule)
        Me.GroupBox1.Controls.Add(Me.lblAppQueue)
        Me.GroupBox1.Controls.Add(Me.txtNameAbbr)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.lblNameAbbr)
        Me.GroupBox1.Controls.Add(Me.lblName)
        Me.GroupBox1.Controls.Add(Me.lblNode)
        Me.GroupBox1.Controls.Add(Me.txtNode)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(651, 255)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'lblPeers
        '
        Me.lblPeers.BorderColor = System.Drawing.Color.Blue
        Me.lblPeers.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblPeers.BorderWidth = 1.3!
        Me.lblPeers.Location = New System.Drawing.Point(145, 21)
        Me.lblPeers.Name = "lblPeers"
        Me.lblPeers.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblPeers.Size = New System.Drawing.Size(72, 17)
        Me.lblPeers.TabIndex = 55
        Me.lblPeers.Text = "Nodes : "
        Me.lblPeers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPeers.WillDrawBorder = True
        '
        'cboPeers
        '
        Me.cboPeers.AssociateLabel = Nothing
        Me.cboPeers.AssociateLabelAutoSize = False
        Me.cboPeers.AssociateLabelHighlightOnFocus = False
        Me.cboPeers.AssociateLabelPadding = 0
        Me.cboPeers.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.cboPeers.AssociateLabelText = Nothing
        Me.cboPeers.BackColor = System.Drawing.Color.LemonChiffon
        Me.cboPeers.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboPeers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeers.Editable = True
        Me.cboPeers.FormattingEnabled = True
        Me.cboPeers.GrowOnGotFocus = False
        Me.cboPeers.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NONE
        Me.cboPeers.HasAssociateLabel = False
        Me.cboPeers.IsMasterFile = False
        Me.cboPeers.Location = New System.Drawing.Point(223, 17)
        Me.cboPeers.Name = "cboPeers"
        Me.cboPeers.Size = New System.Drawing.Size(299, 21)
        Me.cboPeers.Sorted = True
        Me.cboPeers.TabIndex = 54
        '
        'chkPOAssign
        '
        Me.chkPOAssign.AutoSize = True
        Me.chkPOAssign.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPOAssign.Editable = True
        Me.chkPOAssign.Location = New System.Drawing.Point(428, 219)
        Me.chkPOAssign.Name = "chkPOAssign"
        Me.chkPOAssign.Size = New System.Drawing.Size(119, 17)
        Me.chkPOAssign.TabIndex = 15
        Me.chkPOAssign.Text = "Assign PO number :"
        Me.chkPOAssign.UseVisualStyleBackColor = True
        '
        'cboDefReferral
        '
        Me.cboDefReferral.AssociateLabel = Nothing
        Me.cboDefReferral.AssociateLabelAutoSize = False
        Me.cboDefReferral.AssociateLabelHighlightOnFocus = False
        Me.cboDefReferral.AssociateLabelPadding = 0
        Me.cboDefReferral.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.cboDefReferral.AssociateLabelText = Nothing
        Me.cboDefReferral.BackColor = System.Drawing.Color.White
        Me.cboDefReferral.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboDefReferral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefReferral.Editable = True
        Me.cboDefReferral.FormattingEnabled = True
        Me.cboDefReferral.GrowOnGotFocus = False
        Me.cboDefReferral.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NONE
        Me.cboDefReferral.HasAssociateLabel = False
        Me.cboDefReferral.IsMasterFile = False
        Me.cboDefReferral.Items.AddRange(New Object() {"O", "P", "R", "S"})
        Me.cboDefReferral.Location = New System.Drawing.Point(223, 185)
        Me.cboDefReferral.Name = "cboDefReferral"
        Me.cboDefReferral.Size = New System.Drawing.Size(291, 21)
        Me.cboDefReferral.TabIndex = 6
        '
        'chkEvalRoute
        '
        Me.chkEvalRoute.AutoSize = True
        Me.chkEvalRoute.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEvalRoute.Editable = True
        Me.chkEvalRoute.Location = New System.Drawing.Point(231, 219)
        Me.chkEvalRoute.Name = "chkEvalRoute"
        Me.chkEvalRoute.Size = New System.Drawing.Size(183, 17)
        Me.chkEvalRoute.TabIndex = 14
        Me.chkEvalRoute.Text = "Ignore when Route is evaluated :"
        Me.chkEvalRoute.UseVisualStyleBackColor = True
        '
        'cboRule
        '
        Me.cboRule.AssociateLabel = Nothing
        Me.cboRule.AssociateLabelAutoSize = False
        Me.cboRule.AssociateLabelHighlightOnFocus = False
        Me.cboRule.AssociateLabelPadding = 0
        Me.cboRule.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.cboRule.AssociateLabelText = Nothing
        Me.cboRule.BackColor = System.Drawing.Color.White
        Me.cboRule.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRule.Editable = True
        Me.cboRule.FormattingEnabled = True
        Me.cboRule.GrowOnGotFocus = False
        Me.cboRule.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NONE
        Me.cboRule.HasAssociateLabel = False
        Me.cboRule.IsMasterFile = False
        Me.cboRule.Items.AddRange(New Object() {"$AUTO"})
        Me.cboRule.Location = New System.Drawing.Point(223, 154)
        Me.cboRule.Name = "cboRule"
        Me.cboRule.Size = New System.Drawing.Size(135, 21)
        Me.cboRule.Sorted = True
        Me.cboRule.TabIndex = 4
        '
        'chkUseInRoute
        '
        Me.chkUseInRoute.AutoSize = True
        Me.chkUseInRoute.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseInRoute.Editable = True
        Me.chkUseInRoute.Location = New System.Drawing.Point(104, 219)
        Me.chkUseInRoute.Name = "chkUseInRoute"
        Me.chkUseInRoute.Size = New System.Drawing.Size(113, 17)
        Me.chkUseInRoute.TabIndex = 13
        Me.chkUseInRoute.Text = "Inactive in Route :"
        Me.chkUseInRoute.UseVisualStyleBackColor = True
        '
        'cboAppQueue
        '
        Me.cboAppQueue.AssociateLabel = Nothing
        Me.cboAppQueue.AssociateLabelAutoSize = False
        Me.cboAppQueue.AssociateLabelHighlightOnFocus = False
        Me.cboAppQueue.AssociateLabelPadding = 0
        Me.cboAppQueue.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.cboAppQueue.AssociateLabelText = Nothing
        Me.cboAppQueue.BackColor = System.Drawing.Color.White
        Me.cboAppQueue.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboAppQueue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppQueue.Editable = True
        Me.cboAppQueue.FormattingEnabled = True
        Me.cboAppQueue.GrowOnGotFocus = False
        Me.cboAppQueue.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NONE
        Me.cboAppQueue.HasAssociateLabel = False
        Me.cboAppQueue.IsMasterFile = False
        Me.cboAppQueue.Items.AddRange(New Object() {"$GROUP", "$USER"})
        Me.cboAppQueue.Location = New System.Drawing.Point(223, 126)
        Me.cboAppQueue.Name = "cboAppQueue"
        Me.cboAppQueue.Size = New System.Drawing.Size(135, 21)
        Me.cboAppQueue.Sorted = True
        Me.cboAppQueue.TabIndex = 3
        '
        'txtRuleName
        '
        Me.txtRuleName.AllowNegativeNumbers = False
        Me.txtRuleName.AssociateLabel = Nothing
        Me.txtRuleName.AssociateLabelAutoSize = False
        Me.txtRuleName.AssociateLabelHighlightOnFocus = False
        Me.txtRuleName.AssociateLabelPadding = 0
        Me.txtRuleName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.txtRuleName.AssociateLabelText = Nothing
        Me.txtRuleName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRuleName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRuleName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRuleName.ChangeBackColorOnFocus = True
        Me.txtRuleName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtRuleName.Editable = False
        Me.txtRuleName.EnforceLowerCase = False
        Me.txtRuleName.EnforceNormalCase = False
        Me.txtRuleName.EnforceUpperCase = False
        Me.txtRuleName.HasAssociateLabel = False
        Me.txtRuleName.Location = New System.Drawing.Point(374, 155)
        Me.txtRuleName.MoneyPrecision = 2
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.ReadOnly = True
        Me.txtRuleName.Size = New System.Drawing.Size(234, 20)
        Me.txtRuleName.TabIndex = 53
        Me.txtRuleName.TabStop = False
        '
        'txtAppQueueName
        '
        Me.txtAppQueueName.AllowNegativeNumbers = False
        Me.txtAppQueueName.AssociateLabel = Nothing
        Me.txtAppQueueName.AssociateLabelAutoSize = False
        Me.txtAppQueueName.AssociateLabelHighlightOnFocus = False
        Me.txtAppQueueName.AssociateLabelPadding = 0
        Me.txtAppQueueName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.txtAppQueueName.AssociateLabelText = Nothing
        Me.txtAppQueueName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtAppQueueName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAppQueueName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtAppQueueName.ChangeBackColorOnFocus = True
        Me.txtAppQueueName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtAppQueueName.Editable = False
        Me.txtAppQueueName.EnforceLowerCase = False
        Me.txtAppQueueName.EnforceNormalCase = False
        Me.txtAppQueueName.EnforceUpperCase = False
        Me.txtAppQueueName.HasAssociateLabel = False
        Me.txtAppQueueName.Location = New System.Drawing.Point(374, 127)
        Me.txtAppQueueName.MoneyPrecision = 2
        Me.txtAppQueueName.Name = "txtAppQueueName"
        Me.txtAppQueueName.ReadOnly = True
        Me.txtAppQueueName.Size = New System.Drawing.Size(234, 20)
        Me.txtAppQueueName.TabIndex = 52
        Me.txtAppQueueName.TabStop = False
        '
        'lblDefReferral
        '
        Me.lblDefReferral.BorderColor = System.Drawing.Color.Blue
        Me.lblDefReferral.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblDefReferral.BorderWidth = 1.3!
        Me.lblDefReferral.Location = New System.Drawing.Point(127, 189)
        Me.lblDefReferral.Name = "lblDefReferral"
        Me.lblDefReferral.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblDefReferral.Size = New System.Drawing.Size(90, 13)
        Me.lblDefReferral.TabIndex = 42
        Me.lblDefReferral.Text = "Default Referral :  "
        Me.lblDefReferral.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDefReferral.WillDrawBorder = True
        '
        'lblRule
        '
        Me.lblRule.BorderColor = System.Drawing.Color.Blue
        Me.lblRule.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblRule.BorderWidth = 1.3!
        Me.lblRule.Location = New System.Drawing.Point(126, 158)
        Me.lblRule.Name = "lblRule"
        Me.lblRule.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblRule.Size = New System.Drawing.Size(91, 13)
        Me.lblRule.TabIndex = 41
        Me.lblRule.Text = "Rule : "
        Me.lblRule.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRule.WillDrawBorder = True
        '
        'lblAppQueue
        '
        Me.lblAppQueue.BorderColor = System.Drawing.Color.Blue
        Me.lblAppQueue.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAppQueue.BorderWidth = 1.3!
        Me.lblAppQueue.Location = New System.Drawing.Point(115, 130)
        Me.lblAppQueue.Name = "lblAppQueue"
        Me.lblAppQueue.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAppQueue.Size = New System.Drawing.Size(102, 13)
        Me.lblAppQueue.TabIndex = 40
        Me.lblAppQueue.Text = "Approval Queue : "
        Me.lblAppQueue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAppQueue.WillDrawBorder = True
        '
        'txtNameAbbr
        '
        Me.txtNameAbbr.AllowNegativeNumbers = False
        Me.txtNameAbbr.AssociateLabel = Nothing
        Me.txtNameAbbr.AssociateLabelAutoSize = False
        Me.txtNameAbbr.AssociateLabelHighlightOnFocus = False
        Me.txtNameAbbr.AssociateLabelPadding = 0
        Me.txtNameAbbr.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.txtNameAbbr.AssociateLabelText = Nothing
        Me.txtNameAbbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNameAbbr.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNameAbbr.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtNameAbbr.ChangeBackColorOnFocus = True
        Me.txtNameAbbr.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtNameAbbr.Editable = True
        Me.txtNameAbbr.EnforceLowerCase = False
        Me.txtNameAbbr.EnforceNormalCase = False
        Me.txtNameAbbr.EnforceUpperCase = False
        Me.txtNameAbbr.HasAssociateLabel = False
        Me.txtNameAbbr.Location = New System.Drawing.Point(223, 99)
        Me.txtNameAbbr.MaxLength = 8
        Me.txtNameAbbr.MoneyPrecision = 2
        Me.txtNameAbbr.Name = "txtNameAbbr"
        Me.txtNameAbbr.Size = New System.Drawing.Size(61, 20)
        Me.txtNameAbbr.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.AllowNegativeNumbers = False
        Me.txtName.AssociateLabel = Nothing
        Me.txtName.AssociateLabelAutoSize = False
        Me.txtName.AssociateLabelHighlightOnFocus = False
        Me.txtName.AssociateLabelPadding = 0
        Me.txtName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.txtName.AssociateLabelText = Nothing
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtName.ChangeBackColorOnFocus = True
        Me.txtName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtName.Editable = True
        Me.txtName.EnforceLowerCase = False
        Me.txtName.EnforceNormalCase = False
        Me.txtName.EnforceUpperCase = False
        Me.txtName.HasAssociateLabel = False
        Me.txtName.Location = New System.Drawing.Point(223, 72)
        Me.txtName.MaxLength = 30
        Me.txtName.MoneyPrecision = 2
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(215, 20)
        Me.txtName.TabIndex = 1
        '
        'lblNameAbbr
        '
        Me.lblNameAbbr.BorderColor = System.Drawing.Color.Blue
        Me.lblNameAbbr.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblNameAbbr.BorderWidth = 1.3!
        Me.lblNameAbbr.Location = New System.Drawing.Point(115, 103)
        Me.lblNameAbbr.Name = "lblNameAbbr"
        Me.lblNameAbbr.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblNameAbbr.Size = New System.Drawing.Size(102, 16)
        Me.lblNameAbbr.TabIndex = 31
        Me.lblNameAbbr.Text = "Abbreviation : "
        Me.lblNameAbbr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNameAbbr.WillDrawBorder = True
        '
        'lblName
        '
        Me.lblName.BorderColor = System.Drawing.Color.Blue
        Me.lblName.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblName.BorderWidth = 1.3!
        Me.lblName.Location = New System.Drawing.Point(129, 76)
        Me.lblName.Name = "lblName"
        Me.lblName.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.TabIndex = 30
        Me.lblName.Text = "Name : "
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblName.WillDrawBorder = True
        '
        'lblNode
        '
        Me.lblNode.BorderColor = System.Drawing.Color.Blue
        Me.lblNode.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblNode.BorderWidth = 1.3!
        Me.lblNode.Location = New System.Drawing.Point(132, 49)
        Me.lblNode.Name = "lblNode"
        Me.lblNode.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblNode.Size = New System.Drawing.Size(85, 16)
        Me.lblNode.TabIndex = 29
        Me.lblNode.Text = "Node : "
        Me.lblNode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNode.WillDrawBorder = True
        '
        'txtNode
        '
        Me.txtNode.AllowNegativeNumbers = False
        Me.txtNode.AssociateLabel = Nothing
        Me.txtNode.AssociateLabelAutoSize = False
        Me.txtNode.AssociateLabelHighlightOnFocus = False
        Me.txtNode.AssociateLabelPadding = 0
        Me.txtNode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTop
        Me.txtNode.AssociateLabelText = Nothing
        Me.txtNode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtNode.ChangeBackColorOnFocus = True
        Me.txtNode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtNode.Editable = True
        Me.txtNode.EnforceLowerCase = False
        Me.txtNode.EnforceNormalCase = False
        Me.txtNode.EnforceUpperCase = False
        Me.txtNode.HasAssociateLabel = False
        Me.txtNode.Location = New System.Drawing.Point(223, 45)
        Me.txtNode.MaxLength = 12
        Me.txtNode.MoneyPrecision = 2
        Me.txtNode.Name = "txtNode"
        Me.txtNode.Size = New System.Drawing.Size(108, 20)
        Me.txtNode.TabIndex = 0
        '
        'tmrStatus
        '
        '
        'tmrRotate
        '
        Me.tmrRotate.Interval = 500
        '
        'frmNodeData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 366)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.stStatus)
        Me.Controls.Add(Me.ssMessage)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.MinimumSize = New System.Drawing.Size(689, 400)
        Me.Name = "frmNodeData"
        Me.Text = "HR California Retirement - Node Maintenance"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ssMessage.ResumeLayout(False)
        Me.ssMessage.PerformLayout()
        Me.stStatus.ResumeLayout(False)
        Me.stStatus.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNavigation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintForm As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ssMessage As System.Windows.Forms.StatusStrip
    Friend WithEvents tslNode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tslTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tmrStatus As System.Windows.Forms.Timer
    Friend WithEvents tmrRotate As System.Windows.Forms.Timer
    Friend WithEvents txtNode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtNameAbbr As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblNameAbbr As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblName As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblNode As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblDefReferral As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblRule As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblAppQueue As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtRuleName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtAppQueueName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents cboDefReferral As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cboRule As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cboAppQueue As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents chkUseInRoute As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents chkEvalRoute As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents chkPOAssign As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Private WithEvents tslMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPeers As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cboPeers As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents tsbClear As ToolStripButton
    Friend WithEvents ToolStripSeparatorClearBar As ToolStripSeparator
    Friend WithEvents ToolStripSeparatorClearMenu As ToolStripSeparator
    Friend WithEvents tsmClear As ToolStripMenuItem
End Class
