''' <summary>
''' Orders call-in values numerically for sorting. Nothing sorts before everything else, then values
''' that IsNumeric rejects, then numbers by their CInt value, so Nothing, "abc", "7", "12" comes out
''' in that order. Two non-numeric values compare as equal, so their relative order is left to the
''' sort.
''' </summary>
Public Class CallInComparer
	Implements IComparer
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
		If x Is Nothing AndAlso y Is Nothing Then
			Return 0
		ElseIf x Is Nothing Then
			Return -1
		ElseIf y Is Nothing Then
			Return 1
		Else

			If Not IsNumeric(x) AndAlso Not IsNumeric(y) Then
				Return 0
			ElseIf Not IsNumeric(x) Then
				Return -1
			ElseIf Not IsNumeric(y) Then
				Return 1
			Else
				If CInt(x) = CInt(y) Then
					Return 0
				ElseIf CInt(x) > CInt(y) Then
					Return 1
				Else
					Return -1
				End If
			End If
		End If

	End Function
End Class

''' <summary>
''' Same ordering as CallInComparer, typed for String so generic collections can use it without
''' casting from Object.
''' </summary>
Public Class CallInStringComparer
	Implements IComparer(Of String)

    Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements System.Collections.Generic.IComparer(Of String).Compare
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        ElseIf x Is Nothing Then
            Return -1
        ElseIf y Is Nothing Then
            Return 1
        Else
            If Not IsNumeric(x) AndAlso Not IsNumeric(y) Then
                Return 0
            ElseIf Not IsNumeric(x) Then
                Return -1
            ElseIf Not IsNumeric(y) Then
                Return 1
            Else
                If CInt(x) = CInt(y) Then
                    Return 0
                ElseIf CInt(x) > CInt(y) Then
                    Return 1
                Else
                    Return -1
                End If
            End If
        End If
    End Function
End Class
