' Stand-in for the client framework's caption ("associate") label support shared by
' TELTANORTextBox, TELTANORComboBox and TELTANORDateTimePicker2.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' Keeps a caption label beside its owner control: placed in the owner's parent at the
    ''' AssociateLabelPosition, moved with the owner, shown and hidden with it, and drawn bold
    ''' while the owner has focus when HighlightOnFocus is set.
    ''' </summary>
    Friend Class AssociateLabelLink

        Private ReadOnly _owner As Control
        Private _label As Label
        Private _createdLabel As Boolean

        Friend HasLabel As Boolean
        Friend Text As String
        Friend Position As TELTANORCaptionlabelPosition = TELTANORCaptionlabelPosition.TopLeft
        Friend Padding As Integer
        Friend AutoSize As Boolean
        Friend HighlightOnFocus As Boolean

        Friend Sub New(owner As Control)
            _owner = owner
            AddHandler owner.ParentChanged, AddressOf OwnerChanged
            AddHandler owner.LocationChanged, AddressOf OwnerChanged
            AddHandler owner.SizeChanged, AddressOf OwnerChanged
            AddHandler owner.VisibleChanged, AddressOf OwnerChanged
            AddHandler owner.Enter, AddressOf OwnerEnter
            AddHandler owner.Leave, AddressOf OwnerLeave
        End Sub

        Friend Property Label As Label
            Get
                Return _label
            End Get
            Set(value As Label)
                If _createdLabel AndAlso _label IsNot Nothing AndAlso _label IsNot value Then
                    If _label.Parent IsNot Nothing Then _label.Parent.Controls.Remove(_label)
                    _label.Dispose()
                End If
                _label = value
                _createdLabel = False
                Refresh()
            End Set
        End Property

        Private Sub OwnerChanged(sender As Object, e As EventArgs)
            Refresh()
        End Sub

        Private Sub OwnerEnter(sender As Object, e As EventArgs)
            If HighlightOnFocus AndAlso _label IsNot Nothing Then _label.Font = New Font(_label.Font, _label.Font.Style Or FontStyle.Bold)
        End Sub

        Private Sub OwnerLeave(sender As Object, e As EventArgs)
            If HighlightOnFocus AndAlso _label IsNot Nothing Then _label.Font = New Font(_label.Font, _label.Font.Style And Not FontStyle.Bold)
        End Sub

        ''' <summary>Creates, places or hides the caption label to match the current settings.</summary>
        Friend Sub Refresh()
            Dim parent As Control = _owner.Parent
            Dim show As Boolean = HasLabel AndAlso parent IsNot Nothing AndAlso
                Position <> TELTANORCaptionlabelPosition.NONE AndAlso
                Position <> TELTANORCaptionlabelPosition.Undefined AndAlso
                Position <> TELTANORCaptionlabelPosition.Normal

            If Not show Then
                If _createdLabel AndAlso _label IsNot Nothing Then _label.Visible = False
                Return
            End If

            If _label Is Nothing Then
                _label = New Label()
                _createdLabel = True
            End If
            If Text IsNot Nothing Then _label.Text = Text
            ' A label the link made itself is always sized to its text.
            If AutoSize OrElse _createdLabel Then _label.AutoSize = True
            If _label.Parent IsNot parent Then parent.Controls.Add(_label)

            Dim lblSize As Size = _label.Size
            Dim r As Rectangle = _owner.Bounds
            Dim loc As Point
            Select Case Position
                Case TELTANORCaptionlabelPosition.Left, TELTANORCaptionlabelPosition.TELTANORLeft, TELTANORCaptionlabelPosition.West
                    loc = New Point(r.Left - Padding - lblSize.Width, r.Top + (r.Height - lblSize.Height) \ 2)
                Case TELTANORCaptionlabelPosition.Right
                    loc = New Point(r.Right + Padding, r.Top + (r.Height - lblSize.Height) \ 2)
                Case TELTANORCaptionlabelPosition.Top
                    loc = New Point(r.Left + (r.Width - lblSize.Width) \ 2, r.Top - Padding - lblSize.Height)
                Case Else ' TopLeft, LeftTop, Left_TOP, NorthWest
                    loc = New Point(r.Left, r.Top - Padding - lblSize.Height)
            End Select
            _label.Location = loc
            _label.Visible = _owner.Visible
        End Sub

    End Class

End Namespace
