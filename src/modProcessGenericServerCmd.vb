' Dispatches a generic server command by command code, then by status code. Command "01" with
' status "00" or "01" matches but takes no action.
Imports TELTANORSystem.TELTANORNetBase
Module modProcessGenericServerCmd
	Friend Sub ProcessGenericServerCmd(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		Static lCnt As Integer = 0
		Select Case MH.strCmd 
        Case Is = "01"
            Select Case MH.strStatus 
                Case Is = "00"
                Case Is = "01"
            End Select
        End Select

	End Sub
End Module
