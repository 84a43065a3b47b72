' Stand-in for the client framework's date pickers (TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
' and TELTANORDateTimePicker2).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A DateTimePicker that can be cleared: ClearDate blanks the display and DateOnScreen then
    ''' returns ZERO_DATE until a date is set again.
    ''' </summary>
    Public Class TELTANORDateTimePicker
        Inherits DateTimePicker

        ''' <summary>The "no date" value: the earliest date a DateTimePicker can hold.</summary>
        Public Const ZERO_DATE As Date = #1/1/1753#

        Private _isZero As Boolean
        Private _savedFormat As DateTimePickerFormat
        Private _savedCustomFormat As String
        Private _style As TELTANORDatePickerStyle = TELTANORDatePickerStyle.NotSpecified

        ''' <summary>Mono's drop-down calendar draws no days at the default 8.25 pt font (its rows come out shorter
        ''' than the text); at 8 pt it draws them.</summary>
        Public Sub New()
            CalendarFont = New Font(CalendarFont.FontFamily, 8)
        End Sub

        ''' <summary>What to show when given a date outside MinDate..MaxDate: Current shows today.</summary>
        Public Property DateOnError As TELTANORDateOnErrorSpecs = TELTANORDateOnErrorSpecs.NotSet

        ''' <summary>SHOW_CHECK_BOX_AND_DROP_DOWN shows the check box; other styles only set the value.</summary>
        Public Property Style As TELTANORDatePickerStyle
            Get
                Return _style
            End Get
            Set(value As TELTANORDatePickerStyle)
                _style = value
                ShowCheckBox = (value = TELTANORDatePickerStyle.SHOW_CHECK_BOX_AND_DROP_DOWN)
            End Set
        End Property

        ''' <summary>
        ''' The picker's date. Setting ZERO_DATE (or earlier) clears the picker; setting any other
        ''' date shows it again, even when it equals the hidden value.
        ''' </summary>
        Public Shadows Property Value As Date
            Get
                Return MyBase.Value
            End Get
            Set(value As Date)
                If value <= ZERO_DATE Then
                    ClearDate()
                    Return
                End If
                If (value < MinDate OrElse value > MaxDate) AndAlso DateOnError = TELTANORDateOnErrorSpecs.Current Then value = Today
                MyBase.Value = value
                ShowDate()
            End Set
        End Property

        ''' <summary>The date shown, or ZERO_DATE while the picker is cleared.</summary>
        Public Property DateOnScreen As Date
            Get
                If _isZero Then Return ZERO_DATE
                Return MyBase.Value
            End Get
            Set(value As Date)
                Me.Value = value
            End Set
        End Property

        Public Function IsZeroDate() As Boolean
            Return _isZero
        End Function

        ''' <summary>Blanks the display; DateOnScreen returns ZERO_DATE until a date is set.</summary>
        Public Sub ClearDate()
            If _isZero Then Return
            _savedFormat = Format
            _savedCustomFormat = CustomFormat
            _isZero = True
            Format = DateTimePickerFormat.Custom
            CustomFormat = " "
        End Sub

        Private Sub ShowDate()
            If Not _isZero Then Return
            _isZero = False
            CustomFormat = _savedCustomFormat
            Format = _savedFormat
        End Sub

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            ShowDate()
            MyBase.OnValueChanged(eventargs)
        End Sub

        Protected Overrides Sub OnCloseUp(eventargs As EventArgs)
            ' Picking the date that was hidden raises no ValueChanged, so show it here.
            ShowDate()
            MyBase.OnCloseUp(eventargs)
        End Sub

    End Class

    ''' <summary>
    ''' The designer-facing date picker: a TELTANORDateTimePicker with a caption label, an
    ''' Editable switch and a display format choice.
    ''' </summary>
    Public Class TELTANORDateTimePicker2
        Inherits TELTANORDateTimePicker

        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private Const WM_LBUTTONDBLCLK As Integer = &H203

        Private ReadOnly _caption As AssociateLabelLink
        Private _dateTimeFormat As TELTANORDateTimeFormat = TELTANORDateTimeFormat.MMDDYYYY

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

        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon
        Public Property ChangeBackColorOnFocus As Boolean

        ''' <summary>The date layout the picker is meant to show; stored.</summary>
        Public Property DateTimeFormat As TELTANORDateTimeFormat
            Get
                Return _dateTimeFormat
            End Get
            Set(value As TELTANORDateTimeFormat)
                _dateTimeFormat = value
            End Set
        End Property

        ''' <summary>False ignores the keyboard and mouse, so the date cannot be changed by the user.</summary>
        Public Property Editable As Boolean = True

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If Not Editable AndAlso e.KeyCode <> Keys.Tab Then
                e.SuppressKeyPress = True
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If Not Editable AndAlso (m.Msg = WM_LBUTTONDOWN OrElse m.Msg = WM_LBUTTONDBLCLK) Then
                Focus()
                Return
            End If
            MyBase.WndProc(m)
        End Sub

    End Class

End Namespace
