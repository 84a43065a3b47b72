Imports System.Collections.Generic

Partial Public Class ReportLauncher

    ''' <summary>
    ''' Brings forward a report form already open for the same report, or builds one with
    ''' GetReportForm, registers it until it closes and shows it. Nothing when the request names no
    ''' report.
    ''' </summary>
    Public Shared Function LaunchReport(sender As Object, refNode As LinkNode, RReq As ReportRequest) As VirtualReportForm
        If RReq Is Nothing OrElse RReq.RepName Is Nothing Then Return Nothing

        ' ReportRequest compares by report name but keeps the default hash, so the open forms are
        ' searched with its own equality rather than by dictionary key.
        For Each kvp As KeyValuePair(Of ReportRequest, VirtualReportForm) In CurrLaunchedReportsDictionary
            If kvp.Key = RReq AndAlso Not kvp.Value.IsDisposed Then
                If kvp.Value.WindowState = FormWindowState.Minimized Then kvp.Value.WindowState = FormWindowState.Normal
                kvp.Value.Activate()
                Return kvp.Value
            End If
        Next

        Dim frm As VirtualReportForm = GetReportForm(sender, refNode, RReq)
        If frm Is Nothing Then Return Nothing

        CurrLaunchedReportsDictionary.Add(RReq, frm)
        AddHandler frm.DataFormClosed, Sub(s As Object, e As EventArgs) CurrLaunchedReportsDictionary.Remove(RReq)
        frm.ShowForm(sender)
        Return frm
    End Function

End Class
