' Stand-in for the client framework's contact structures in TELTANORDataStructures
' (TELTANORSystem.ConstantsAndStructures): phone numbers and addresses the employee records fill.
Namespace TELTANORSystem.ConstantsAndStructures

    Partial Public Class TELTANORDataStructures

        Public Structure PHONENUMBER
            Public AreaCode As String
            Public Number As String
            Public Extension As String

            ''' <summary>
            ''' Area code, number and "x extension" joined by single spaces, leaving out blank parts:
            ''' "555 1234567 x 12", or "555 1234567" without an extension; "" when all are blank.
            ''' </summary>
            Public Overrides Function ToString() As String
                Dim parts As New List(Of String)
                If Not String.IsNullOrWhiteSpace(AreaCode) Then parts.Add(AreaCode.Trim())
                If Not String.IsNullOrWhiteSpace(Number) Then parts.Add(Number.Trim())
                If Not String.IsNullOrWhiteSpace(Extension) Then parts.Add("x " & Extension.Trim())
                Return String.Join(" ", parts)
            End Function
        End Structure

        Public Structure PHONEINFO
            Public Number As PHONENUMBER
            Public PhoneType As String
        End Structure

        Public Structure ADDRESSINFO
            Public Line1 As String
            Public City As String
            Public ZIP As String

            Private _State As String

            ''' <summary>The state code; "" while none has been set.</summary>
            Public Property State As String
                Get
                    Return If(_State, "")
                End Get
                Set(ByVal value As String)
                    _State = value
                End Set
            End Property
        End Structure

        Public Structure CONTACTINFO
            Public ADDRESS As ADDRESSINFO
        End Structure

    End Class

End Namespace
