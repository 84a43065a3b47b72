' Stand-in for the client framework's check box (TELTANORSystem.GUI.Controls.TELTANORCheckBox).

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A CheckBox the user cannot toggle while Editable is False.</summary>
    Public Class TELTANORCheckBox
        Inherits CheckBox

        Public Property Editable As Boolean
            Get
                Return AutoCheck
            End Get
            Set(value As Boolean)
                AutoCheck = value
            End Set
        End Property

    End Class

End Namespace
