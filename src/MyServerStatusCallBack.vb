' Turns IServerStatus callbacks into UI output. Progress start, progress and close notifications
' are re-raised as events. Message text is posted through AddStatus as an information entry, with
' ShowStopWatch output for myStopWatch appended unless the text already contains a "(SW:" marker.
Imports TELTANORSystem.TELTANORNetBase
Public Class MyServerStatusCallBack
	Implements IServerStatus

	Public Event Progress(ByVal sender As Object, ByVal percentage As Integer)
	Public Event StartProgress(ByVal sender As Object)
	Public Event CloseProgress(ByVal sender As Object)

	Public Sub NotifyClient(ByVal sender As Object, ByVal Msg As String) Implements IServerStatus.NotifyClient
		' Text is posted only while at least one form is open and the message is not empty.
		If Application.OpenForms.Count > 0 And Msg.Length > 0 Then
			If Msg.Contains("(SW:") Then
				AddStatus(QSS_NET_ENUM.DISPLAYTREE_FORM_GROUPS.QSS_INFORMATION, Msg)
			Else
				AddStatus(QSS_NET_ENUM.DISPLAYTREE_FORM_GROUPS.QSS_INFORMATION, Msg & ShowStopWatch(myStopWatch, 4))
			End If
		End If

	End Sub

	Public Sub NotifyCloseProgress(ByVal sender As Object) Implements IServerStatus.NotifyCloseProgress
		RaiseEvent CloseProgress(sender)
	End Sub

	Public Sub NotifyStartProgress(ByVal sender As Object) Implements IServerStatus.NotifyStartProgress
		RaiseEvent StartProgress(sender)
	End Sub

	Public Sub NotifyProgress(ByVal sender As Object, ByVal percentage As Integer, ByVal msg As String) Implements IServerStatus.NotifyProgress
		' The percentage event is raised before the text check, so listeners see progress even
		' when the message is empty.
		RaiseEvent Progress(sender, percentage)
		If Application.OpenForms.Count > 0 And msg.Length > 0 Then
			If msg.Contains("(SW:") Then
				AddStatus(QSS_NET_ENUM.DISPLAYTREE_FORM_GROUPS.QSS_INFORMATION, msg)
			Else
				AddStatus(QSS_NET_ENUM.DISPLAYTREE_FORM_GROUPS.QSS_INFORMATION, msg & ShowStopWatch(myStopWatch, 4))
			End If
		End If
	End Sub

End Class
