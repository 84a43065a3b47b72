Partial Class VirtualReportForm
  Inherits System.Windows.Forms.Form

  Private Sub InitializeComponent()
    Me.SuspendLayout()
    '
    'VirtualReportForm
    '
    Me.ClientSize = New System.Drawing.Size(292, 266)
    Me.MaximizeBox = False
    Me.Name = "VirtualReportForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.ResumeLayout(False)

  End Sub

End Class
