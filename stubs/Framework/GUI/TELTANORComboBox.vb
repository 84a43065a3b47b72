' Stand-in for the client framework's combo box (TELTANORSystem.GUI.Controls.TELTANORComboBox)
' and its list item (TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls.SharedClasses

Namespace TELTANORSystem.GUI.Controls.SharedClasses

    ''' <summary>A combo box entry: the text shown and a tag object carried with it.</summary>
    Public Class TELTANORListItem

        Private ReadOnly _text As String

        Public Sub New(text As String, tag As Object)
            _text = text
            ListItemTag = tag
        End Sub

        Public Property ListItemTag As Object

        Public Overrides Function ToString() As String
            Return _text
        End Function

    End Class

End Namespace

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A ComboBox whose items carry tags (AddItem/ListItemTag), that ignores the keyboard, mouse
    ''' wheel and drop-down while Editable is False (painted BackColorOnUnEditable), and can show
    ''' a caption label.
    ''' </summary>
    Public Class TELTANORComboBox
        Inherits ComboBox

        Private ReadOnly _caption As AssociateLabelLink
        Private _editable As Boolean = True
        Private _normalBackColor As Color = Color.Empty

        Public Sub New()
            _caption = New AssociateLabelLink(Me)
        End Sub

#Region "Caption label"
        Public Property AssociateLabel As Label
            Get
                Return _caption.Label
            End Get
            Set(value As Label)
                _caption.Label = value
            End Set
        End Property

        Public Property AssociateLabelText As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value
                _caption.Refresh()
            End Set
        End Property

        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
            Get
                Return _caption.Position
            End Get
            Set(value As TELTANORCaptionlabelPosition)
                _caption.Position = value
                _caption.Refresh()
            End Set
        End Property

        Public Property AssociateLabelPadding As Integer
            Get
                Return _caption.Padding
            End Get
            Set(value As Integer)
                _caption.Padding = value
                _caption.Refresh()
            End Set
        End Property

        Public Property AssociateLabelAutoSize As Boolean
            Get
                Return _caption.AutoSize
            End Get
            Set(value As Boolean)
                _caption.AutoSize = value
                _caption.Refresh()
            End Set
        End Property

        Public Property AssociateLabelHighlightOnFocus As Boolean
            Get
                Return _caption.HighlightOnFocus
            End Get
            Set(value As Boolean)
                _caption.HighlightOnFocus = value
            End Set
        End Property

        Public Property HasAssociateLabel As Boolean
            Get
                Return _caption.HasLabel
            End Get
            Set(value As Boolean)
                _caption.HasLabel = value
                _caption.Refresh()
            End Set
        End Property
#End Region

#Region "Editability and sizing"
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon

        ''' <summary>False stops the user changing the selection and paints the box BackColorOnUnEditable.</summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                If value = _editable Then Return
                _editable = value
                If value Then
                    If Not _normalBackColor.IsEmpty Then BackColor = _normalBackColor
                Else
                    _normalBackColor = BackColor
                    BackColor = BackColorOnUnEditable
                    If DroppedDown Then DroppedDown = False
                End If
            End Set
        End Property

        ''' <summary>True widens the drop-down list to its widest item when the box gets focus.</summary>
        Public Property GrowOnGotFocus As Boolean
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs = TELTANORControlGrowToFitSpecs.FitNone
        Public Property IsMasterFile As Boolean

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            If GrowOnGotFocus Then
                Dim widest As Integer = Width
                For Each item As Object In Items
                    widest = Math.Max(widest, TextRenderer.MeasureText(GetItemText(item), Font).Width + SystemInformation.VerticalScrollBarWidth)
                Next
                DropDownWidth = widest
            End If
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If Not _editable AndAlso e.KeyCode <> Keys.Tab Then
                e.SuppressKeyPress = True
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not _editable Then
                e.Handled = True
                Return
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If Not _editable Then
                Dim hme As HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
                If hme IsNot Nothing Then hme.Handled = True
                Return
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnDropDown(e As EventArgs)
            If Not _editable Then
                BeginInvoke(New MethodInvoker(Sub() DroppedDown = False))
                Return
            End If
            MyBase.OnDropDown(e)
        End Sub
#End Region

#Region "Tagged items"
        ''' <summary>Adds an item showing <paramref name="text"/> and carrying <paramref name="tag"/>.</summary>
        Public Function AddItem(text As String, Optional tag As Object = Nothing) As Integer
            Return Items.Add(New TELTANORListItem(text, tag))
        End Function

        ''' <summary>Removes every item.</summary>
        Public Sub Clear()
            Items.Clear()
        End Sub

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>The tag of item <paramref name="index"/>, Nothing for an item added without one.</summary>
        Public ReadOnly Property ListItemTag(index As Integer) As Object
            Get
                Dim item As TELTANORListItem = TryCast(Items(index), TELTANORListItem)
                If item Is Nothing Then Return Nothing
                Return item.ListItemTag
            End Get
        End Property

        Public Function ListItemHasTag(index As Integer) As Boolean
            If index < 0 OrElse index >= Items.Count Then Return False
            Return ListItemTag(index) IsNot Nothing
        End Function
#End Region

    End Class

End Namespace
