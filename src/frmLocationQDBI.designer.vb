<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocationQDBI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocationQDBI))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.qtxtCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.qcmbType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSSNCaption = New System.Windows.Forms.Label()
        Me.qcmbLocations = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qchkActive = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.qcmbRefLocation = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(692, 24)
        Me.MenuStrip1.TabIndex = 49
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
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDelete, Me.tsmSaveReportPreset, Me.tsmSaveClose, Me.tsmPrintScreen, Me.ToolStripSeparator6})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmDelete.Size = New System.Drawing.Size(199, 22)
        Me.tsmDelete.Text = "Delete"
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
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDelete, Me.tsbSaveReportPreset, Me.tsbSaveClose, Me.ToolStripSeparator4, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(692, 31)
        Me.tsMain.TabIndex = 50
        Me.tsMain.Text = "ToolStrip1"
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
        'qtxtCode
        '
        Me.qtxtCode.AllowNegativeNumbers = False
        Me.qtxtCode.AssociateLabel = Nothing
        Me.qtxtCode.AssociateLabelAutoSize = False
        Me.qtxtCode.AssociateLabelHighlightOnFocus = False
        Me.qtxtCode.AssociateLabelPadding = 0
        Me.qtxtCode.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORLeft
        Me.qtxtCode.AssociateLabelText = Nothing
        Me.qtxtCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtCode.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtCode.ChangeBackColorOnFocus = True
        Me.qtxtCode.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NumericOnlySansMarks
        Me.qtxtCode.Editable = True
        Me.qtxtCode.EnforceLowerCase = False
        Me.qtxtCode.EnforceNormalCase = False
        Me.qtxtCode.EnforceUpperCase = False
        Me.qtxtCode.HasAssociateLabel = False
        Me.qtxtCode.Location = New System.Drawing.Point(234, 121)
        Me.qtxtCode.MaxLength = 4
        Me.qtxtCode.MoneyPrecision = 2
        Me.qtxtCode.Name = "qtxtCode"
        Me.qtxtCode.Size = New System.Drawing.Size(60, 20)
        Me.qtxtCode.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(194, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 189
        Me.Label2.Text = "Type:"
        '
        'qcmbType
        '
        Me.qcmbType.AssociateLabel = Nothing
        Me.qcmbType.AssociateLabelAutoSize = False
        Me.qcmbType.AssociateLabelHighlightOnFocus = False
        Me.qcmbType.AssociateLabelPadding = 0
        Me.qcmbType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORLeft
        Me.qcmbType.AssociateLabelText = Nothing
        Me.qcmbType.BackColor = System.Drawing.Color.White
        Me.qcmbType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbType.Editable = True
        Me.qcmbType.FormattingEnabled = True
        Me.qcmbType.GrowOnGotFocus = False
        Me.qcmbType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.qcmbType.HasAssociateLabel = False
        Me.qcmbType.IsMasterFile = False
        Me.qcmbType.Location = New System.Drawing.Point(234, 147)
        Me.qcmbType.Name = "qcmbType"
        Me.qcmbType.Size = New System.Drawing.Size(109, 21)
        Me.qcmbType.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(137, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 187
        Me.Label1.Text = "Location Number:"
        '
        'lblSSNCaption
        '
        Me.lblSSNCaption.AutoSize = True
        Me.lblSSNCaption.Location = New System.Drawing.Point(172, 97)
        Me.lblSSNCaption.Name = "lblSSNCaption"
        Me.lblSSNCaption.Size = New System.Drawing.Size(56, 13)
        Me.lblSSNCaption.TabIndex = 186
        Me.lblSSNCaption.Text = "Locations:"
        '
        'qcmbLocations
        '
        Me.qcmbLocations.AssociateLabel = Nothing
        Me.qcmbLocations.AssociateLabelAutoSize = False
        Me.qcmbLocations.AssociateLabelHighlightOnFocus = False
        Me.qcmbLocations.AssociateLabelPadding = 0
        Me.qcmbLocations.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORLeft
        Me.qcmbLocations.AssociateLabelText = Nothing
        Me.qcmbLocations.BackColor = System.Drawing.Color.White
        Me.qcmbLocations.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbLocations.Editable = True
        Me.qcmbLocations.FormattingEnabled = True
        Me.qcmbLocations.GrowOnGotFocus = False
        Me.qcmbLocations.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.qcmbLocations.HasAssociateLabel = False
        Me.qcmbLocations.IsMasterFile = False
        Me.qcmbLocations.Location = New System.Drawing.Point(234, 94)
        Me.qcmbLocations.Name = "qcmbLocations"
        Me.qcmbLocations.Size = New System.Drawing.Size(303, 21)
        Me.qcmbLocations.TabIndex = 4
        '
        'qchkActive
        '
        Me.qchkActive.AutoSize = True
        Me.qchkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkActive.Location = New System.Drawing.Point(300, 123)
        Me.qchkActive.Name = "qchkActive"
        Me.qchkActive.Size = New System.Drawing.Size(59, 17)
        Me.qchkActive.TabIndex = 1
        Me.qchkActive.Text = "Active:"
        Me.qchkActive.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(157, 177)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 212
        Me.Label3.Text = "Ref Location:"
        '
        'qcmbRefLocation
        '
        Me.qcmbRefLocation.AssociateLabel = Nothing
        Me.qcmbRefLocation.AssociateLabelAutoSize = False
        Me.qcmbRefLocation.AssociateLabelHighlightOnFocus = False
        Me.qcmbRefLocation.AssociateLabelPadding = 0
        Me.qcmbRefLocation.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TELTANORLeft
        Me.qcmbRefLocation.AssociateLabelText = Nothing
        Me.qcmbRefLocation.BackColor = System.Drawing.Color.White
        Me.qcmbRefLocation.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRefLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRefLocation.Editable = True
        Me.qcmbRefLocation.FormattingEnabled = True
        Me.qcmbRefLocation.GrowOnGotFocus = False
        Me.qcmbRefLocation.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrow
        Me.qcmbRefLocation.HasAssociateLabel = False
        Me.qcmbRefLocation.IsMasterFile = False
        Me.qcmbRefLocation.Location = New System.Drawing.Point(234, 174)
        Me.qcmbRefLocation.Name = "qcmbRefLocation"
        Me.qcmbRefLocation.Size = New System.Drawing.Size(303, 21)
        Me.qcmbRefLocation.Sorted = True
        Me.qcmbRefLocation.TabIndex = 3
        '
        'frmLocationQDBI
        '
        Me.ClientSize = New System.Drawing.Size(692, 263)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.qcmbRefLocation)
        Me.Controls.Add(Me.qchkActive)
        Me.Controls.Add(Me.qtxtCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.qcmbType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSSNCaption)
        Me.Controls.Add(Me.qcmbLocations)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmLocationQDBI"
        Me.Text = "Location Maintenance"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents qtxtCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents qcmbType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblSSNCaption As Label
    Friend WithEvents qcmbLocations As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qchkActive As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents qcmbRefLocation As TELTANORSystem.GUI.Controls.TELTANORComboBox
End Class
