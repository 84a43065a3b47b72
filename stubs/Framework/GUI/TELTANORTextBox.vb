' Stand-in for the client framework's text box (TELTANORSystem.GUI.Controls.TELTANORTextBox).
Imports System.Text.RegularExpressions
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A TextBox that restricts what can be typed or pasted to its ContentSpec, enforces a letter
    ''' case, colours itself while focused or not editable, and can show a caption label.
    ''' </summary>
    Public Class TELTANORTextBox
        Inherits TextBox

        Private Const WM_PASTE As Integer = &H302

        Private ReadOnly _caption As AssociateLabelLink
        Private _contentSpec As TELTANORTextSpec = TELTANORTextSpec.None
        Private _editable As Boolean = True
        Private _normalBackColor As Color = Color.Empty
        Private _preFocusBackColor As Color = Color.Empty
        Private _enforceUpperCase As Boolean
        Private _enforceLowerCase As Boolean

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

#Region "Colours and editability"
        Public Property BackColorOnFocus As Color = Color.White
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon

        ''' <summary>False makes the box read-only and paints it BackColorOnUnEditable.</summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                If value = _editable Then Return
                _editable = value
                If value Then
                    MyBase.ReadOnly = False
                    If Not _normalBackColor.IsEmpty Then BackColor = _normalBackColor
                Else
                    _normalBackColor = BackColor
                    MyBase.ReadOnly = True
                    BackColor = BackColorOnUnEditable
                End If
            End Set
        End Property

        Protected Overrides Sub OnEnter(e As EventArgs)
            If ChangeBackColorOnFocus AndAlso _editable Then
                _preFocusBackColor = BackColor
                BackColor = BackColorOnFocus
            End If
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Not _preFocusBackColor.IsEmpty Then
                If _editable Then BackColor = _preFocusBackColor
                _preFocusBackColor = Color.Empty
            End If
            If EnforceNormalCase AndAlso Text.Trim.Length > 0 Then Text = StrConv(Text, VbStrConv.ProperCase)
            If _contentSpec = TELTANORTextSpec.Money Then
                Dim amount As Decimal
                If Decimal.TryParse(Text.Trim, amount) Then Text = FormatMoneyText(amount)
            End If
            MyBase.OnLeave(e)
        End Sub
#End Region

#Region "Content rules"
        ''' <summary>Which characters may be typed or pasted.</summary>
        Public Property ContentSpec As TELTANORTextSpec
            Get
                Return _contentSpec
            End Get
            Set(value As TELTANORTextSpec)
                _contentSpec = value
            End Set
        End Property

        Public Property AllowNegativeNumbers As Boolean

        ''' <summary>Decimal places of a Money box.</summary>
        Public Property MoneyPrecision As Integer = 2

        Public Property EnforceUpperCase As Boolean
            Get
                Return _enforceUpperCase
            End Get
            Set(value As Boolean)
                _enforceUpperCase = value
                ApplyCasing()
            End Set
        End Property

        Public Property EnforceLowerCase As Boolean
            Get
                Return _enforceLowerCase
            End Get
            Set(value As Boolean)
                _enforceLowerCase = value
                ApplyCasing()
            End Set
        End Property

        ''' <summary>Leaving the box turns its text to proper case ("john smith" to "John Smith").</summary>
        Public Property EnforceNormalCase As Boolean

        Public Property StripTabsFromClipboardText As Boolean
        Public Property StripTabsAndNewlinesFromClipboardText As Boolean

        Private Sub ApplyCasing()
            If _enforceUpperCase Then
                CharacterCasing = CharacterCasing.Upper
            ElseIf _enforceLowerCase Then
                CharacterCasing = CharacterCasing.Lower
            Else
                CharacterCasing = CharacterCasing.Normal
            End If
        End Sub

        ''' <summary>Text of a Money box after leaving it.</summary>
        Protected Overridable Function FormatMoneyText(amount As Decimal) As String
            Return amount.ToString("F" & Math.Max(0, MoneyPrecision).ToString(), Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Whether the whole text, as it would be after an edit, satisfies ContentSpec.</summary>
        Protected Overridable Function IsAcceptable(newText As String) As Boolean
            Dim neg As String = If(AllowNegativeNumbers, "-?", "")
            Dim pattern As String
            Select Case _contentSpec
                Case TELTANORTextSpec.AlphaNumeric, TELTANORTextSpec.ALPHA_NUMERIC
                    pattern = "^[A-Za-z0-9 ]*$"
                Case TELTANORTextSpec.NumbersAndUCAlphabets
                    pattern = "^[A-Z0-9]*$"
                Case TELTANORTextSpec.Numeric_0_9, TELTANORTextSpec.NumericsOnly, TELTANORTextSpec.NumericOnlySansMarks, TELTANORTextSpec.LeftNumeric
                    pattern = "^[0-9]*$"
                Case TELTANORTextSpec.Integer, TELTANORTextSpec.Integers
                    pattern = "^" & neg & "[0-9]*$"
                Case TELTANORTextSpec.Numeric, TELTANORTextSpec.Decimal
                    pattern = "^" & neg & "[0-9]*\.?[0-9]*$"
                Case TELTANORTextSpec.Money
                    pattern = "^" & neg & "[0-9]*(\.[0-9]{0," & Math.Max(0, MoneyPrecision).ToString() & "})?$"
                Case Else
                    Return True
            End Select
            Return Regex.IsMatch(newText, pattern)
        End Function

        Private Function TextAfterInsert(insert As String) As String
            Dim current As String = If(Text, "")
            Return current.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, insert)
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse MyBase.ReadOnly Then Return
            Dim c As Char = e.KeyChar
            If _contentSpec = TELTANORTextSpec.NumbersAndUCAlphabets Then c = Char.ToUpperInvariant(c)
            If CharacterCasing = CharacterCasing.Upper Then c = Char.ToUpper(c)
            If CharacterCasing = CharacterCasing.Lower Then c = Char.ToLower(c)
            If IsAcceptable(TextAfterInsert(c)) Then
                e.KeyChar = c
            Else
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_PASTE AndAlso Not MyBase.ReadOnly AndAlso Clipboard.ContainsText() Then
                Dim pasted As String = Clipboard.GetText()
                If StripTabsAndNewlinesFromClipboardText Then
                    pasted = pasted.Replace(vbTab, "").Replace(vbCr, "").Replace(vbLf, "")
                ElseIf StripTabsFromClipboardText Then
                    pasted = pasted.Replace(vbTab, "")
                End If
                If _contentSpec = TELTANORTextSpec.NumbersAndUCAlphabets Then pasted = pasted.ToUpperInvariant()
                If IsAcceptable(TextAfterInsert(pasted)) Then SelectedText = pasted
                Return
            End If
            MyBase.WndProc(m)
        End Sub
#End Region

    End Class

End Namespace
