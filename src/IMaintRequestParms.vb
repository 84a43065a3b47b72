''' <summary>
''' Makes ToString callable through this interface; it is the only member.
''' </summary>
Public Interface IMaintRequestParms

#Region "Module Events"
    Function ToString() As String
#End Region

End Interface
