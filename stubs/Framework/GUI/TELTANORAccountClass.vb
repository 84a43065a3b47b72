' Stand-in for the client framework's account-number entry control (TELTANORSystem.GUI.Controls.TELTANORAccountClass).

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A text box for a GL account number made of FldCount fields. Field i is FldLen(i)
    ''' characters, numeric or not (FldNumeric), padded with FldDefaultFillChar(i), and followed
    ''' in the formatted text by FldDelimiter(i) (the last field has no delimiter).
    ''' Text is what the box shows; FormattedText is that text laid out with delimiters, and
    ''' ClipText the fields run together without delimiters ("" when the account is blank).
    ''' </summary>
    Public Class TELTANORAccountClass
        Inherits TextBox

        Private _fldCount As Integer
        Private _fldLen As Integer() = {}
        Private _fldDelimiter As String() = {}
        Private _fldNumeric As Boolean() = {}
        Private _fldFillChar As Char() = {}
        Private _fldPreset As String() = {}
        Private _arrayForAccounts As String() = {}
        Private _arrayForPseudoCodes As String() = {}

        Public Sub New()
            CharacterCasing = CharacterCasing.Upper
        End Sub

#Region "Field layout"
        Public Property FldCount As Integer
            Get
                Return _fldCount
            End Get
            Set(value As Integer)
                _fldCount = Math.Max(0, value)
                EnsureFieldSlots(_fldCount - 1)
            End Set
        End Property

        Public Property FldLen(index As Integer) As Integer
            Get
                Return _fldLen(index)
            End Get
            Set(value As Integer)
                EnsureFieldSlots(index)
                _fldLen(index) = Math.Max(0, value)
            End Set
        End Property

        Public Property FldDelimiter(index As Integer) As String
            Get
                Return _fldDelimiter(index)
            End Get
            Set(value As String)
                EnsureFieldSlots(index)
                _fldDelimiter(index) = If(value, "")
            End Set
        End Property

        Public Property FldNumeric(index As Integer) As Boolean
            Get
                Return _fldNumeric(index)
            End Get
            Set(value As Boolean)
                EnsureFieldSlots(index)
                _fldNumeric(index) = value
            End Set
        End Property

        Public Property FldDefaultFillChar(index As Integer) As Char
            Get
                Return _fldFillChar(index)
            End Get
            Set(value As Char)
                EnsureFieldSlots(index)
                _fldFillChar(index) = value
            End Set
        End Property

        ''' <summary>A preset value for field <paramref name="index"/>; stored.</summary>
        Public Property FldPreset(index As Integer) As String
            Get
                Return _fldPreset(index)
            End Get
            Set(value As String)
                EnsureFieldSlots(index)
                _fldPreset(index) = value
            End Set
        End Property

        ''' <summary>The whole account a blank grid cell of this layout starts with.</summary>
        Public Property FldPresetAllFields As String

        ''' <summary>Grows the field arrays so that <paramref name="index"/> is valid.</summary>
        Private Sub EnsureFieldSlots(index As Integer)
            If index < _fldLen.Length Then Return
            Dim oldSize As Integer = _fldLen.Length
            ReDim Preserve _fldLen(index)
            ReDim Preserve _fldDelimiter(index)
            ReDim Preserve _fldNumeric(index)
            ReDim Preserve _fldFillChar(index)
            ReDim Preserve _fldPreset(index)
            For i As Integer = oldSize To index
                _fldDelimiter(i) = ""
                _fldFillChar(i) = " "c
            Next
        End Sub

        ''' <summary>Forgets the field layout, presets and text.</summary>
        Public Sub ClearAcctInfo()
            _fldCount = 0
            _fldLen = New Integer() {}
            _fldDelimiter = New String() {}
            _fldNumeric = New Boolean() {}
            _fldFillChar = New Char() {}
            _fldPreset = New String() {}
            FldPresetAllFields = Nothing
            Text = ""
        End Sub

        ''' <summary>Applies the layout: limits the length to a formatted account and sets up the drop list.</summary>
        Public Sub Setup()
            If _fldCount > 0 Then MaxLength = FormattedLength()
            LoadDropList()
        End Sub

        Private Function DelimiterAfter(index As Integer) As String
            If index >= _fldCount - 1 Then Return ""
            Return _fldDelimiter(index)
        End Function

        Private Function FormattedLength() As Integer
            Dim total As Integer = 0
            For i As Integer = 0 To _fldCount - 1
                total += _fldLen(i) + DelimiterAfter(i).Length
            Next
            Return total
        End Function
#End Region

#Region "Other settings"
        Public Property AcctTitle As String
        Public Property DataName As String
        Public Property AllowQuestionMark As Boolean
        Public Property AllowLookUp As Boolean
        ''' <summary>The district record the layout came from.</summary>
        Public Property CurrGLDSYSDistrict As Object

        ''' <summary>True offers ArrayForAccounts and ArrayForPsuedoCodes as suggestions while typing.</summary>
        Public Property AllowDropList As Boolean

        Public Property ArrayForAccounts As String()
            Get
                Return _arrayForAccounts
            End Get
            Set(value As String())
                _arrayForAccounts = If(value, New String() {})
                LoadDropList()
            End Set
        End Property

        Public Property ArrayForPsuedoCodes As String()
            Get
                Return _arrayForPseudoCodes
            End Get
            Set(value As String())
                _arrayForPseudoCodes = If(value, New String() {})
                LoadDropList()
            End Set
        End Property

        Private Sub LoadDropList()
            If Not AllowDropList Then
                AutoCompleteMode = AutoCompleteMode.None
                Return
            End If
            Dim source As New AutoCompleteStringCollection()
            source.AddRange(_arrayForAccounts)
            source.AddRange(_arrayForPseudoCodes)
            AutoCompleteCustomSource = source
            AutoCompleteSource = AutoCompleteSource.CustomSource
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End Sub
#End Region

#Region "Account text"
        ''' <summary>
        ''' Splits an account into its fields. Accepted forms: the formatted layout, the fields
        ''' separated by their (non-blank) delimiters with fields possibly short, or the fields run
        ''' together. Short fields are padded with their fill character; long ones are cut.
        ''' </summary>
        Private Function SplitFields(account As String) As String()
            Dim s As String = If(account, "")
            Dim n As Integer = _fldCount
            Dim fields(n - 1) As String

            If s.Length = FormattedLength() AndAlso DelimitersInPlace(s) Then
                Dim pos As Integer = 0
                For i As Integer = 0 To n - 1
                    fields(i) = s.Substring(pos, _fldLen(i))
                    pos += _fldLen(i) + DelimiterAfter(i).Length
                Next
                Return fields
            End If

            Dim parts As String() = SplitOnDelimiters(s)
            If parts IsNot Nothing Then
                For i As Integer = 0 To n - 1
                    fields(i) = FitField(parts(i), i)
                Next
                Return fields
            End If

            Dim start As Integer = 0
            For i As Integer = 0 To n - 1
                Dim take As Integer = Math.Max(0, Math.Min(_fldLen(i), s.Length - start))
                fields(i) = FitField(If(take > 0, s.Substring(start, take), ""), i)
                start += _fldLen(i)
            Next
            Return fields
        End Function

        Private Function DelimitersInPlace(s As String) As Boolean
            Dim pos As Integer = 0
            For i As Integer = 0 To _fldCount - 1
                pos += _fldLen(i)
                Dim d As String = DelimiterAfter(i)
                If d.Length > 0 AndAlso String.CompareOrdinal(s, pos, d, 0, d.Length) <> 0 Then Return False
                pos += d.Length
            Next
            Return True
        End Function

        ''' <summary>The fields of a delimiter-separated account, or Nothing when it is not one.</summary>
        Private Function SplitOnDelimiters(s As String) As String()
            If _fldCount < 2 Then Return Nothing
            Dim parts(_fldCount - 1) As String
            Dim rest As String = s
            For i As Integer = 0 To _fldCount - 2
                Dim d As String = DelimiterAfter(i)
                If d.Trim.Length = 0 Then Return Nothing
                Dim at As Integer = rest.IndexOf(d, StringComparison.Ordinal)
                If at < 0 Then Return Nothing
                parts(i) = rest.Substring(0, at)
                rest = rest.Substring(at + d.Length)
            Next
            parts(_fldCount - 1) = rest
            Return parts
        End Function

        Private Function FitField(value As String, index As Integer) As String
            If value.Length > _fldLen(index) Then Return value.Substring(0, _fldLen(index))
            Return value.PadRight(_fldLen(index), _fldFillChar(index))
        End Function

        ''' <summary>The account laid out with its delimiters; the text itself when there is no layout.</summary>
        Public Function FormatAcct(account As String) As String
            If _fldCount = 0 Then Return If(account, "")
            Dim fields As String() = SplitFields(account)
            Dim sb As New System.Text.StringBuilder()
            For i As Integer = 0 To _fldCount - 1
                sb.Append(fields(i))
                sb.Append(DelimiterAfter(i))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The fields without delimiters; "" when the account is blank.</summary>
        Public Property ClipText As String
            Get
                If _fldCount = 0 Then Return If(Text, "").Trim
                Dim raw As String = String.Concat(SplitFields(Text))
                If raw.Trim.Length = 0 Then Return ""
                Return raw
            End Get
            Set(value As String)
                Text = FormatAcct(value)
            End Set
        End Property

        Public Property FormattedText As String
            Get
                Return FormatAcct(Text)
            End Get
            Set(value As String)
                Text = FormatAcct(value)
            End Set
        End Property

        ''' <summary>Puts an account, in any accepted form, into the box in formatted form.</summary>
        Public WriteOnly Property SetAccountText As String
            Set(value As String)
                Text = FormatAcct(value)
            End Set
        End Property

        ''' <summary>The account in formatted form.</summary>
        Public Function GetAccountText() As String
            Return FormatAcct(Text)
        End Function
#End Region

#Region "Typing"
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse _fldCount = 0 Then Return
            Dim c As Char = e.KeyChar
            Dim ok As Boolean = Char.IsDigit(c) OrElse c = " "c OrElse
                (c = "?"c AndAlso AllowQuestionMark) OrElse
                (Char.IsLetter(c) AndAlso Array.IndexOf(_fldNumeric, False, 0, _fldCount) >= 0)
            If Not ok Then
                For i As Integer = 0 To _fldCount - 2
                    If _fldDelimiter(i).Contains(c) Then ok = True
                Next
            End If
            If Not ok Then e.Handled = True
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If _fldCount > 0 AndAlso If(Text, "").Trim.Length > 0 Then Text = FormatAcct(Text)
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>Takes over another control's layout and settings (used by the grid's editing control).</summary>
        Friend Sub CopyLayoutFrom(source As TELTANORAccountClass)
            If source Is Nothing Then Return
            _fldCount = source._fldCount
            _fldLen = CType(source._fldLen.Clone(), Integer())
            _fldDelimiter = CType(source._fldDelimiter.Clone(), String())
            _fldNumeric = CType(source._fldNumeric.Clone(), Boolean())
            _fldFillChar = CType(source._fldFillChar.Clone(), Char())
            _fldPreset = CType(source._fldPreset.Clone(), String())
            FldPresetAllFields = source.FldPresetAllFields
            AcctTitle = source.AcctTitle
            DataName = source.DataName
            AllowQuestionMark = source.AllowQuestionMark
            AllowLookUp = source.AllowLookUp
            AllowDropList = source.AllowDropList
            CurrGLDSYSDistrict = source.CurrGLDSYSDistrict
            _arrayForAccounts = source._arrayForAccounts
            _arrayForPseudoCodes = source._arrayForPseudoCodes
            Setup()
        End Sub
#End Region

    End Class

End Namespace
