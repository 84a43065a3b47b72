Public Class MyServerTimerCallBack
	Implements QSSSystem.QSSNetBase.IServerTimerCallBack

	''' <summary>
	''' Relays each server timer tick to ServerTimerTick subscribers, passing no arguments.
	''' </summary>
	Public Sub Tick() Implements QSSSystem.QSSNetBase.IServerTimerCallBack.Tick
		RaiseEvent ServerTimerTick()
	End Sub

	Public Event ServerTimerTick()
End Class
