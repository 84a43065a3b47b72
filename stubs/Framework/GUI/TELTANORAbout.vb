' Stand-in for the client framework's About dialog (TELTANORSystem.GUI.GlobalDialogs.TELTANORAbout).

Namespace TELTANORSystem.GUI.GlobalDialogs

    ''' <summary>A plain About box naming the running program, its version, company and copyright.</summary>
    Public Class TELTANORAbout
        Inherits Form

        Public Sub New()
            Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
            Text = "About " & Application.ProductName
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(360, 150)

            Dim lbl As New Label With {
                .AutoSize = False,
                .Location = New Point(12, 12),
                .Size = New Size(336, 90),
                .Text = Application.ProductName & vbCrLf &
                        "Version " & Application.ProductVersion & vbCrLf &
                        Application.CompanyName & vbCrLf &
                        info.LegalCopyright
            }
            Dim ok As New Button With {
                .Text = "OK",
                .DialogResult = DialogResult.OK,
                .Location = New Point(273, 115),
                .Size = New Size(75, 23)
            }
            Controls.Add(lbl)
            Controls.Add(ok)
            AcceptButton = ok
            CancelButton = ok
        End Sub

        ''' <summary>Shows the About box modally.</summary>
        Public Shared Sub LaunchAbout()
            Using f As New TELTANORAbout()
                f.ShowDialog()
            End Using
        End Sub

    End Class

End Namespace
