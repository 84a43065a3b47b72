<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWait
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
        Me.lblWaitMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblWaitMessage
        '
        Me.lblWaitMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWaitMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblWaitMessage.Name = "lblWaitMessage"
        Me.lblWaitMessage.Padding = New System.Windows.Forms.Padding(8)
        Me.lblWaitMessage.Size = New System.Drawing.Size(380, 70)
        Me.lblWaitMessage.TabIndex = 0
        Me.lblWaitMessage.Text = "Please wait..."
        Me.lblWaitMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 70)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblWaitMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmWait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please wait"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblWaitMessage As System.Windows.Forms.Label
End Class
