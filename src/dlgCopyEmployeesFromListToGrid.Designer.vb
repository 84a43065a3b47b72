<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCopyEmployeesFromListToGrid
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
        Me.clbEmployees = New System.Windows.Forms.CheckedListBox()
        Me.rbAddToGrid = New System.Windows.Forms.RadioButton()
        Me.rbReplaceGrid = New System.Windows.Forms.RadioButton()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnSelectNone = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'clbEmployees
        '
        Me.clbEmployees.CheckOnClick = True
        Me.clbEmployees.Location = New System.Drawing.Point(12, 12)
        Me.clbEmployees.Name = "clbEmployees"
        Me.clbEmployees.Size = New System.Drawing.Size(360, 184)
        Me.clbEmployees.TabIndex = 0
        '
        'rbAddToGrid
        '
        Me.rbAddToGrid.Checked = True
        Me.rbAddToGrid.Location = New System.Drawing.Point(12, 206)
        Me.rbAddToGrid.Name = "rbAddToGrid"
        Me.rbAddToGrid.Size = New System.Drawing.Size(170, 20)
        Me.rbAddToGrid.TabIndex = 1
        Me.rbAddToGrid.TabStop = True
        Me.rbAddToGrid.Text = "Add to the grid"
        '
        'rbReplaceGrid
        '
        Me.rbReplaceGrid.Location = New System.Drawing.Point(190, 206)
        Me.rbReplaceGrid.Name = "rbReplaceGrid"
        Me.rbReplaceGrid.Size = New System.Drawing.Size(180, 20)
        Me.rbReplaceGrid.TabIndex = 2
        Me.rbReplaceGrid.Text = "Replace the grid"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(12, 236)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(80, 24)
        Me.btnSelectAll.TabIndex = 3
        Me.btnSelectAll.Text = "Select &All"
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Location = New System.Drawing.Point(98, 236)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(80, 24)
        Me.btnSelectNone.TabIndex = 4
        Me.btnSelectNone.Text = "Select &None"
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(216, 236)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 24)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(297, 236)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 24)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'dlgCopyEmployeesFromListToGrid
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(384, 272)
        Me.Controls.Add(Me.clbEmployees)
        Me.Controls.Add(Me.rbAddToGrid)
        Me.Controls.Add(Me.rbReplaceGrid)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnSelectNone)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCopyEmployeesFromListToGrid"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy Recently Viewed Employees to Grid"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents clbEmployees As System.Windows.Forms.CheckedListBox
    Friend WithEvents rbAddToGrid As System.Windows.Forms.RadioButton
    Friend WithEvents rbReplaceGrid As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
