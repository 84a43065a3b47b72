''' <summary>
''' Runs a report screen named on the command line (for example "STT110 group=jobwar") on its own,
''' without the main form.
''' </summary>
Public Class ExternalReportRequestManager

    Private Sub New()
    End Sub

    ''' <summary>
    ''' False when the arguments name no report this program has; otherwise opens that report's
    ''' screen, waits until it is closed and returns True.
    ''' </summary>
    Public Shared Function ProcessExternalReportRequest(ByVal cmdArgs() As String) As Boolean
        Dim RReq As ReportRequest = ReportRequest.Parse(cmdArgs)
        If RReq Is Nothing OrElse String.IsNullOrEmpty(RReq.RepName) Then Return False

        Dim frm As VirtualReportForm = ReportLauncher.GetReportForm(Nothing, Nothing, RReq)
        If frm Is Nothing Then Return False
        ' No main form and no caller: the screen is the program's only window until it is closed.
        Using frm
            frm.ShowDialog()
        End Using
        Return True
    End Function

End Class
