Imports System.Collections.Generic

Partial Public Class ReportLauncher

    ''' <summary>
    ''' Brings forward a report form already open for the same report, or builds one with
    ''' GetReportForm, registers it until it closes and shows it. Nothing when the request names no
    ''' report.
    ''' </summary>
    Public Shared Function LaunchReport(sender As Object, refNode As LinkNode, RReq As ReportRequest) As VirtualReportForm
        If RReq Is Nothing OrElse RReq.RepName Is Nothing Then Return Nothing

        Dim openForm As VirtualReportForm = CurrLaunchedReportsDictionary.FirstOrDefault(Function(kv) kv.Key = RReq).Value
        If openForm IsNot Nothing AndAlso Not openForm.IsDisposed Then
            If openForm.WindowState = FormWindowState.Minimized Then openForm.WindowState = FormWindowState.Normal
            openForm.Activate()
            Return openForm
        End If

        Dim frm As VirtualReportForm = GetReportForm(sender, refNode, RReq)
        If frm Is Nothing Then Return Nothing

        CurrLaunchedReportsDictionary(RReq) = frm
        AddHandler frm.DataFormClosed, Sub(s As Object, e As EventArgs) CurrLaunchedReportsDictionary.Remove(RReq)
        frm.ShowForm(sender)
        Return frm
    End Function

End Class
