' Wraps the substitute, assignment and absence-type STT records in structures. Each dummy-string
' constructor exists because a VB structure cannot declare a parameterless constructor, and it
' builds the inner record.
Imports TELTANORSystem.Databases.PERPAY
Public Structure D_SUBST_RECORD
    Public DSUBT As STT_D_SUBSTITUTE
    Public Sub New(ByVal dummy As String)
        DSUBT = New STT_D_SUBSTITUTE("New")
    End Sub
End Structure

Public Structure D_ASSN_RECORD
    Public DASSN As STT_D_ASSIGNMENT
    Public Sub New(ByVal dummy As String)
        DASSN = New STT_D_ASSIGNMENT("New")
    End Sub
End Structure

Public Structure D_ABSENCE_TYPE
    Public DABT As STT_D_ABSENCE_TYPE
    Public Sub New(ByVal dummy As String)
        DABT = New STT_D_ABSENCE_TYPE("New")
    End Sub
End Structure

Public Class D_SUBSTITUTE
    ''' <summary>
    ''' Bracketed because Structure is a VB keyword.
    ''' </summary>
    Public [Structure] As D_SUBST_RECORD
End Class
