<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobScriptViewer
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
        Me.lblJobNumber = New System.Windows.Forms.Label()
        Me.rtbJobScript = New System.Windows.Forms.RichTextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblJobNumber
        '
        Me.lblJobNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblJobNumber.Location = New System.Drawing.Point(0, 0)
        Me.lblJobNumber.Name = "lblJobNumber"
        Me.lblJobNumber.Size = New System.Drawing.Size(584, 24)
        Me.lblJobNumber.TabIndex = 0
        Me.lblJobNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rtbJobScript
        '
        Me.rtbJobScript.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbJobScript.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.rtbJobScript.Location = New System.Drawing.Point(0, 24)
        Me.rtbJobScript.Name = "rtbJobScript"
        Me.rtbJobScript.ReadOnly = True
        Me.rtbJobScript.Size = New System.Drawing.Size(584, 314)
        Me.rtbJobScript.TabIndex = 1
        Me.rtbJobScript.Text = ""
        Me.rtbJobScript.WordWrap = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnClose.Location = New System.Drawing.Point(0, 338)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(584, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        '
        'frmJobScriptViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(584, 362)
        Me.Controls.Add(Me.rtbJobScript)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblJobNumber)
        Me.MinimizeBox = False
        Me.Name = "frmJobScriptViewer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Job Script"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblJobNumber As System.Windows.Forms.Label
    Friend WithEvents rtbJobScript As System.Windows.Forms.RichTextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
