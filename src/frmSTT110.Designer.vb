<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSTT110
    Inherits VirtualReportForm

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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSubmit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmJobScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRetrieveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRetain = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSubmit = New System.Windows.Forms.ToolStripButton()
        Me.tsbJobScript = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSaveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbRetrieveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbUndo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblReportTitle = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblMonthYear = New System.Windows.Forms.Label()
        Me.mtxtMonthYear = New System.Windows.Forms.MaskedTextBox()
        Me.lblPayrollCycle = New System.Windows.Forms.Label()
        Me.cboPayrollCycle = New System.Windows.Forms.ComboBox()
        Me.lblSubID = New System.Windows.Forms.Label()
        Me.mtxtSubID = New System.Windows.Forms.MaskedTextBox()
        Me.chkAddFiscalYear = New System.Windows.Forms.CheckBox()
        Me.chkYTD = New System.Windows.Forms.CheckBox()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.chkSSNMask = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(504, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSubmit, Me.tsmJobScript, Me.ToolStripSeparator1, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmSubmit
        '
        Me.tsmSubmit.Name = "tsmSubmit"
        Me.tsmSubmit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSubmit.Size = New System.Drawing.Size(210, 22)
        Me.tsmSubmit.Text = "&Submit"
        '
        'tsmJobScript
        '
        Me.tsmJobScript.Name = "tsmJobScript"
        Me.tsmJobScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.tsmJobScript.Size = New System.Drawing.Size(210, 22)
        Me.tsmJobScript.Text = "View &Job Script"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(207, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(210, 22)
        Me.tsmClose.Text = "&Close"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveReportPreset, Me.tsmRetrieveReportPreset, Me.tsmRetain, Me.ToolStripSeparator2, Me.tsmUndo, Me.tsmPrintScreen, Me.tsmStatus})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSaveReportPreset
        '
        Me.tsmSaveReportPreset.Name = "tsmSaveReportPreset"
        Me.tsmSaveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSaveReportPreset.Size = New System.Drawing.Size(230, 22)
        Me.tsmSaveReportPreset.Text = "Save Preset"
        '
        'tsmRetrieveReportPreset
        '
        Me.tsmRetrieveReportPreset.Name = "tsmRetrieveReportPreset"
        Me.tsmRetrieveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tsmRetrieveReportPreset.Size = New System.Drawing.Size(230, 22)
        Me.tsmRetrieveReportPreset.Text = "Retrieve Preset"
        '
        'tsmRetain
        '
        Me.tsmRetain.Checked = True
        Me.tsmRetain.CheckOnClick = True
        Me.tsmRetain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmRetain.Name = "tsmRetain"
        Me.tsmRetain.Size = New System.Drawing.Size(230, 22)
        Me.tsmRetain.Text = "Retain Presets on Exit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(227, 6)
        '
        'tsmUndo
        '
        Me.tsmUndo.Name = "tsmUndo"
        Me.tsmUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmUndo.Size = New System.Drawing.Size(230, 22)
        Me.tsmUndo.Text = "Clear Screen"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(230, 22)
        Me.tsmPrintScreen.Text = "&Print Screen"
        '
        'tsmStatus
        '
        Me.tsmStatus.Name = "tsmStatus"
        Me.tsmStatus.Size = New System.Drawing.Size(230, 22)
        Me.tsmStatus.Text = "Client Server Activity"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSubmit, Me.tsbJobScript, Me.ToolStripSeparator3, Me.tsbSaveReportPreset, Me.tsbRetrieveReportPreset, Me.tsbUndo, Me.ToolStripSeparator4, Me.tsbPrintScreen, Me.tsbClose})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(504, 31)
        Me.tsMain.TabIndex = 1
        '
        'tsbSubmit
        '
        Me.tsbSubmit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSubmit.Name = "tsbSubmit"
        Me.tsbSubmit.Size = New System.Drawing.Size(28, 28)
        Me.tsbSubmit.Text = "Submit"
        '
        'tsbJobScript
        '
        Me.tsbJobScript.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbJobScript.Name = "tsbJobScript"
        Me.tsbJobScript.Size = New System.Drawing.Size(28, 28)
        Me.tsbJobScript.Text = "View Job Script"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tsbSaveReportPreset
        '
        Me.tsbSaveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveReportPreset.Name = "tsbSaveReportPreset"
        Me.tsbSaveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveReportPreset.Text = "Save Preset"
        '
        'tsbRetrieveReportPreset
        '
        Me.tsbRetrieveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRetrieveReportPreset.Name = "tsbRetrieveReportPreset"
        Me.tsbRetrieveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbRetrieveReportPreset.Text = "Retrieve Preset"
        '
        'tsbUndo
        '
        Me.tsbUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUndo.Name = "tsbUndo"
        Me.tsbUndo.Size = New System.Drawing.Size(28, 28)
        Me.tsbUndo.Text = "Clear Screen"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.Text = "Print Screen"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbClose.Text = "Close"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblReportTitle)
        Me.pnlMain.Controls.Add(Me.lblDate)
        Me.pnlMain.Controls.Add(Me.dtpDate)
        Me.pnlMain.Controls.Add(Me.lblMonthYear)
        Me.pnlMain.Controls.Add(Me.mtxtMonthYear)
        Me.pnlMain.Controls.Add(Me.lblPayrollCycle)
        Me.pnlMain.Controls.Add(Me.cboPayrollCycle)
        Me.pnlMain.Controls.Add(Me.lblSubID)
        Me.pnlMain.Controls.Add(Me.mtxtSubID)
        Me.pnlMain.Controls.Add(Me.chkAddFiscalYear)
        Me.pnlMain.Controls.Add(Me.chkYTD)
        Me.pnlMain.Controls.Add(Me.chkSummary)
        Me.pnlMain.Controls.Add(Me.chkSSNMask)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 55)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(504, 166)
        Me.pnlMain.TabIndex = 2
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblReportTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(480, 20)
        Me.lblReportTitle.TabIndex = 0
        Me.lblReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(12, 52)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(140, 20)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "Date :"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "MM/dd/yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(158, 52)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpDate.TabIndex = 2
        '
        'lblMonthYear
        '
        Me.lblMonthYear.Location = New System.Drawing.Point(12, 52)
        Me.lblMonthYear.Name = "lblMonthYear"
        Me.lblMonthYear.Size = New System.Drawing.Size(140, 20)
        Me.lblMonthYear.TabIndex = 3
        Me.lblMonthYear.Text = "Month/Year (MM/YY) :"
        Me.lblMonthYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mtxtMonthYear
        '
        Me.mtxtMonthYear.Location = New System.Drawing.Point(158, 52)
        Me.mtxtMonthYear.Mask = "00/00"
        Me.mtxtMonthYear.Name = "mtxtMonthYear"
        Me.mtxtMonthYear.Size = New System.Drawing.Size(50, 20)
        Me.mtxtMonthYear.TabIndex = 4
        '
        'lblPayrollCycle
        '
        Me.lblPayrollCycle.Location = New System.Drawing.Point(12, 52)
        Me.lblPayrollCycle.Name = "lblPayrollCycle"
        Me.lblPayrollCycle.Size = New System.Drawing.Size(140, 20)
        Me.lblPayrollCycle.TabIndex = 5
        Me.lblPayrollCycle.Text = "Payroll Cycle :"
        Me.lblPayrollCycle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPayrollCycle
        '
        Me.cboPayrollCycle.Location = New System.Drawing.Point(158, 52)
        Me.cboPayrollCycle.MaxLength = 34
        Me.cboPayrollCycle.Name = "cboPayrollCycle"
        Me.cboPayrollCycle.Size = New System.Drawing.Size(250, 21)
        Me.cboPayrollCycle.TabIndex = 6
        '
        'lblSubID
        '
        Me.lblSubID.Location = New System.Drawing.Point(12, 52)
        Me.lblSubID.Name = "lblSubID"
        Me.lblSubID.Size = New System.Drawing.Size(140, 20)
        Me.lblSubID.TabIndex = 7
        Me.lblSubID.Text = "Substitute ID :"
        Me.lblSubID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mtxtSubID
        '
        Me.mtxtSubID.Location = New System.Drawing.Point(158, 52)
        Me.mtxtSubID.Mask = "000-00-0000"
        Me.mtxtSubID.Name = "mtxtSubID"
        Me.mtxtSubID.Size = New System.Drawing.Size(80, 20)
        Me.mtxtSubID.TabIndex = 8
        '
        'chkAddFiscalYear
        '
        Me.chkAddFiscalYear.Location = New System.Drawing.Point(158, 52)
        Me.chkAddFiscalYear.Name = "chkAddFiscalYear"
        Me.chkAddFiscalYear.Size = New System.Drawing.Size(300, 20)
        Me.chkAddFiscalYear.TabIndex = 9
        Me.chkAddFiscalYear.Text = "Create substitutes for the new fiscal year"
        '
        'chkYTD
        '
        Me.chkYTD.Location = New System.Drawing.Point(158, 82)
        Me.chkYTD.Name = "chkYTD"
        Me.chkYTD.Size = New System.Drawing.Size(200, 20)
        Me.chkYTD.TabIndex = 10
        Me.chkYTD.Text = "Year to date"
        '
        'chkSummary
        '
        Me.chkSummary.Location = New System.Drawing.Point(158, 82)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.Size = New System.Drawing.Size(200, 20)
        Me.chkSummary.TabIndex = 11
        Me.chkSummary.Text = "Summary only"
        '
        'chkSSNMask
        '
        Me.chkSSNMask.Location = New System.Drawing.Point(158, 82)
        Me.chkSSNMask.Name = "chkSSNMask"
        Me.chkSSNMask.Size = New System.Drawing.Size(200, 20)
        Me.chkSSNMask.TabIndex = 12
        Me.chkSSNMask.Text = "Mask SSN on listing"
        '
        'frmSTT110
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 221)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmSTT110"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Substitute Reports"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSubmit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmJobScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRetrieveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRetain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSubmit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbJobScript As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRetrieveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMonthYear As System.Windows.Forms.Label
    Friend WithEvents mtxtMonthYear As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblPayrollCycle As System.Windows.Forms.Label
    Friend WithEvents cboPayrollCycle As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubID As System.Windows.Forms.Label
    Friend WithEvents mtxtSubID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkAddFiscalYear As System.Windows.Forms.CheckBox
    Friend WithEvents chkYTD As System.Windows.Forms.CheckBox
    Friend WithEvents chkSummary As System.Windows.Forms.CheckBox
    Friend WithEvents chkSSNMask As System.Windows.Forms.CheckBox
End Class
