''' <summary>
''' Small "please wait" window shown (through its default instance) while a data form loads.
''' </summary>
Public Class frmWait

    ''' <summary>
    ''' The text shown in the window; setting it repaints at once.
    ''' </summary>
    Public Property WaitMessage() As String
        Get
            Return lblWaitMessage.Text
        End Get
        Set(ByVal value As String)
            lblWaitMessage.Text = value
            lblWaitMessage.Refresh()
        End Set
    End Property

End Class
