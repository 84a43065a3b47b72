''' <summary>
''' Shows the job number and job script lines returned for a report request.
''' </summary>
Public Class frmJobScriptViewer

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the viewer as a dialog of owner (a Form) and returns when it is closed.
    ''' </summary>
    Public Shared Sub DisplayJobScript(ByVal owner As Object, ByVal jobNumber As String, ByVal jobScript As System.Text.StringBuilder)
        Using viewer As New frmJobScriptViewer
            If String.IsNullOrEmpty(jobNumber) Then
                viewer.lblJobNumber.Text = "Job No: (none)"
            Else
                viewer.lblJobNumber.Text = "Job No: " & jobNumber
            End If
            If jobScript IsNot Nothing Then viewer.rtbJobScript.Text = jobScript.ToString
            Dim ownerForm As IWin32Window = TryCast(owner, IWin32Window)
            If ownerForm IsNot Nothing Then
                viewer.ShowDialog(ownerForm)
            Else
                viewer.ShowDialog()
            End If
        End Using
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
