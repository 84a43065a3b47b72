''' <summary>
''' Job script window of the SCS report screens (frmReport), used through its default instance:
''' frmReport clears RichTextBox1 before a submit, appends the reply lines and shows the window.
''' </summary>
Public Class frmJobScript

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
