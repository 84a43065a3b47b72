''' <summary>
''' Forwards each server timer Tick callback to listeners as a ServerTimerTick event.
''' </summary>
Public Class MyServerTimerCallBack
	Implements TELTANORSystem.TELTANORNetBase.IServerTimerCallBack

	Public Sub Tick() Implements TELTANORSystem.TELTANORNetBase.IServerTimerCallBack.Tick
		RaiseEvent ServerTimerTick()
	End Sub

	Public Event ServerTimerTick()
End Class
