' Stand-in for the client framework's grid columns, cells and editing controls
' (TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column, TELTANORNullableCalendarColumn,
' TELTANORDataGridViewMaskedTextColumn, TELTANORMaskedTextBoxColumn, TELTANORMoneyTextBoxColumn(2),
' TELTANORAccountClassColumn and TELTANORAccountClassEditingControl).
Imports System.Globalization

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>Key handling shared by the text-box editing controls.</summary>
    Friend Module EditingControlKeys

        ''' <summary>
        ''' Lets a text box keep the caret keys while they move inside its text; every other key
        ''' goes to the grid when the grid wants it.
        ''' </summary>
        Friend Function TextBoxWantsKey(box As TextBoxBase, keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean
            Dim caret As Integer = box.SelectionStart
            Select Case keyData And Keys.KeyCode
                Case Keys.Left
                    Return caret > 0 OrElse box.SelectionLength > 0
                Case Keys.Right
                    Return caret + box.SelectionLength < box.TextLength
                Case Keys.Home, Keys.End, Keys.Delete, Keys.Back
                    Return True
                Case Else
                    Return Not dataGridViewWantsInputKey
            End Select
        End Function

        Friend Function FormattedText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return value.ToString()
        End Function

    End Module

#Region "Date columns"

    ''' <summary>
    ''' A text cell edited with a date picker. A null, DBNull, Date.MinValue or ZERO_DATE value
    ''' shows blank; other dates show as MM/dd/yyyy unless the cell style gives a format.
    ''' </summary>
    Friend Class TELTANORCalendarCell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORCalendarEditingControl)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim ctl As TELTANORCalendarEditingControl = TryCast(DataGridView.EditingControl, TELTANORCalendarEditingControl)
            If ctl Is Nothing Then Return
            ctl.ShowFormattedValue(FormattedText(initialFormattedValue))
        End Sub

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       valueTypeConverter As ComponentModel.TypeConverter,
                                                       formattedValueTypeConverter As ComponentModel.TypeConverter,
                                                       context As DataGridViewDataErrorContexts) As Object
            If TypeOf value Is Date Then
                Dim d As Date = CDate(value)
                If d = Date.MinValue OrElse d <= TELTANORDateTimePicker.ZERO_DATE Then Return ""
                If String.IsNullOrEmpty(cellStyle.Format) Then Return d.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

    End Class

    ''' <summary>The date picker a TELTANORCalendarCell is edited with; Delete clears the date.</summary>
    Friend Class TELTANORCalendarEditingControl
        Inherits TELTANORDateTimePicker
        Implements IDataGridViewEditingControl

        Private _grid As DataGridView
        Private _rowIndex As Integer
        Private _valueChanged As Boolean
        Private _loading As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            CustomFormat = "MM/dd/yyyy"
        End Sub

        Friend Sub ShowFormattedValue(text As String)
            _loading = True
            Try
                Dim d As Date
                If text.Trim.Length > 0 AndAlso Date.TryParse(text, d) AndAlso d > ZERO_DATE Then
                    Value = d
                Else
                    Value = Today
                    ClearDate()
                End If
            Finally
                _loading = False
            End Try
        End Sub

        Private Sub NotifyChanged()
            If _loading Then Return
            _valueChanged = True
            If _grid IsNot Nothing Then _grid.NotifyCurrentCellDirty(True)
        End Sub

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            MyBase.OnValueChanged(eventargs)
            NotifyChanged()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                ClearDate()
                NotifyChanged()
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                _grid = value
            End Set
        End Property

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                If IsZeroDate() Then Return ""
                Return Value.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
            End Get
            Set(value As Object)
                ShowFormattedValue(FormattedText(value))
            End Set
        End Property

        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return _rowIndex
            End Get
            Set(value As Integer)
                _rowIndex = value
            End Set
        End Property

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _valueChanged
            End Get
            Set(value As Boolean)
                _valueChanged = value
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return MyBase.Cursor
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = dataGridViewCellStyle.Font
            CalendarForeColor = dataGridViewCellStyle.ForeColor
            CalendarMonthBackground = dataGridViewCellStyle.BackColor
        End Sub

        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp, Keys.Delete, Keys.Back
                    Return True
                Case Else
                    Return Not dataGridViewWantsInputKey
            End Select
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return EditingControlFormattedValue
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        End Sub

    End Class

    ''' <summary>A grid column of dates edited with a date picker.</summary>
    Public Class TELTANORDateTimePicker2Column
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TELTANORCalendarCell())
        End Sub

        Public Overrides Property CellTemplate As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(value As DataGridViewCell)
                If value IsNot Nothing AndAlso Not TypeOf value Is TELTANORCalendarCell Then
                    Throw New InvalidCastException("The cell template must be a TELTANORCalendarCell.")
                End If
                MyBase.CellTemplate = value
            End Set
        End Property

    End Class

    ''' <summary>A text column of dates that shows null dates blank and edits with a date picker.</summary>
    Public Class TELTANORNullableCalendarColumn
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
            CellTemplate = New TELTANORCalendarCell()
        End Sub

    End Class

#End Region

#Region "Masked text columns"

    ''' <summary>A grid column whose cells are edited through a mask (a MaskedTextBox).</summary>
    Public Class TELTANORDataGridViewMaskedTextColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TELTANORMaskedTextCell())
        End Sub

        Public Property Mask As String = ""
        Public Property PromptChar As Char = "_"c
        Public Property AllowPromptAsInput As Boolean = True
        Public Property ResetOnPrompt As Boolean = True
        Public Property ResetOnSpace As Boolean = True

        Public Overrides Function Clone() As Object
            Dim c As TELTANORDataGridViewMaskedTextColumn = CType(MyBase.Clone(), TELTANORDataGridViewMaskedTextColumn)
            c.Mask = Mask
            c.PromptChar = PromptChar
            c.AllowPromptAsInput = AllowPromptAsInput
            c.ResetOnPrompt = ResetOnPrompt
            c.ResetOnSpace = ResetOnSpace
            Return c
        End Function

    End Class

    ''' <summary>The same masked column under its other name.</summary>
    Public Class TELTANORMaskedTextBoxColumn
        Inherits TELTANORDataGridViewMaskedTextColumn
    End Class

    ''' <summary>A text cell shown and edited through its column's mask.</summary>
    Friend Class TELTANORMaskedTextCell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORMaskedTextEditingControl)
            End Get
        End Property

        Private ReadOnly Property MaskColumn As TELTANORDataGridViewMaskedTextColumn
            Get
                Return TryCast(OwningColumn, TELTANORDataGridViewMaskedTextColumn)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim ctl As TELTANORMaskedTextEditingControl = TryCast(DataGridView.EditingControl, TELTANORMaskedTextEditingControl)
            If ctl Is Nothing Then Return
            Dim col As TELTANORDataGridViewMaskedTextColumn = MaskColumn
            If col IsNot Nothing Then
                ctl.Mask = If(col.Mask, "")
                ctl.PromptChar = col.PromptChar
                ctl.AllowPromptAsInput = col.AllowPromptAsInput
                ctl.ResetOnPrompt = col.ResetOnPrompt
                ctl.ResetOnSpace = col.ResetOnSpace
            End If
            ctl.Text = FormattedText(initialFormattedValue)
            ctl.EditingControlValueChanged = False
        End Sub

        ''' <summary>Text values are shown laid out by the mask ("12300000" as "12:30:00.00").</summary>
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       valueTypeConverter As ComponentModel.TypeConverter,
                                                       formattedValueTypeConverter As ComponentModel.TypeConverter,
                                                       context As DataGridViewDataErrorContexts) As Object
            Dim col As TELTANORDataGridViewMaskedTextColumn = MaskColumn
            If col IsNot Nothing AndAlso Not String.IsNullOrEmpty(col.Mask) AndAlso TypeOf value Is String AndAlso CStr(value).Trim.Length > 0 Then
                Dim provider As New System.ComponentModel.MaskedTextProvider(col.Mask)
                If provider.Set(CStr(value)) Then Return provider.ToString(False, True)
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

    End Class

    ''' <summary>The MaskedTextBox a TELTANORMaskedTextCell is edited with.</summary>
    Friend Class TELTANORMaskedTextEditingControl
        Inherits MaskedTextBox
        Implements IDataGridViewEditingControl

        Private _grid As DataGridView
        Private _rowIndex As Integer
        Private _valueChanged As Boolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            _valueChanged = True
            If _grid IsNot Nothing Then _grid.NotifyCurrentCellDirty(True)
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                _grid = value
            End Set
        End Property

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = FormattedText(value)
            End Set
        End Property

        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return _rowIndex
            End Get
            Set(value As Integer)
                _rowIndex = value
            End Set
        End Property

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _valueChanged
            End Get
            Set(value As Boolean)
                _valueChanged = value
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.IBeam
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = dataGridViewCellStyle.Font
            ForeColor = dataGridViewCellStyle.ForeColor
            BackColor = dataGridViewCellStyle.BackColor
        End Sub

        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return TextBoxWantsKey(Me, keyData, dataGridViewWantsInputKey)
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub

    End Class

#End Region

#Region "Money columns"

    ''' <summary>A text column of amounts edited with a money box set up like the grid's GlobalMoneyTextBox.</summary>
    Public Class TELTANORMoneyTextBoxColumn
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
            CellTemplate = New TELTANORMoneyCell()
            DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Sub

    End Class

    ''' <summary>The same money column under its other name.</summary>
    Public Class TELTANORMoneyTextBoxColumn2
        Inherits TELTANORMoneyTextBoxColumn
    End Class

    ''' <summary>A text cell edited with a TELTANORMoneyTextBox.</summary>
    Friend Class TELTANORMoneyCell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORMoneyEditingControl)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim ctl As TELTANORMoneyEditingControl = TryCast(DataGridView.EditingControl, TELTANORMoneyEditingControl)
            If ctl Is Nothing Then Return
            Dim grid As TELTANORGridNET = TryCast(DataGridView, TELTANORGridNET)
            If grid IsNot Nothing Then ctl.CopySettingsFrom(grid.GlobalMoneyTextBox)
            ctl.EditingControlFormattedValue = initialFormattedValue
            ctl.EditingControlValueChanged = False
        End Sub

    End Class

    ''' <summary>The money box a TELTANORMoneyCell is edited with; it hands back the plain amount.</summary>
    Friend Class TELTANORMoneyEditingControl
        Inherits TELTANORMoneyTextBox
        Implements IDataGridViewEditingControl

        Private _grid As DataGridView
        Private _rowIndex As Integer
        Private _valueChanged As Boolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            _valueChanged = True
            If _grid IsNot Nothing Then _grid.NotifyCurrentCellDirty(True)
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                _grid = value
            End Set
        End Property

        ''' <summary>The amount with MoneyPrecision decimals, or "" for a blank box.</summary>
        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                If If(Text, "").Trim.Length = 0 Then Return ""
                Return Amount().ToString("F" & Math.Max(0, MoneyPrecision).ToString(), CultureInfo.InvariantCulture)
            End Get
            Set(value As Object)
                Dim s As String = FormattedText(value).Replace("$", "").Replace(",", "").Trim
                Text = s
            End Set
        End Property

        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return _rowIndex
            End Get
            Set(value As Integer)
                _rowIndex = value
            End Set
        End Property

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _valueChanged
            End Get
            Set(value As Boolean)
                _valueChanged = value
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.IBeam
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = dataGridViewCellStyle.Font
            ForeColor = dataGridViewCellStyle.ForeColor
            BackColor = dataGridViewCellStyle.BackColor
        End Sub

        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return TextBoxWantsKey(Me, keyData, dataGridViewWantsInputKey)
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return EditingControlFormattedValue
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub

    End Class

#End Region

#Region "Account columns"

    ''' <summary>A text column of account numbers edited with the grid's GlobalAccountClass layout.</summary>
    Public Class TELTANORAccountClassColumn
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
            CellTemplate = New TELTANORAccountClassCell()
        End Sub

    End Class

    ''' <summary>A text cell edited with a TELTANORAccountClassEditingControl.</summary>
    Friend Class TELTANORAccountClassCell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORAccountClassEditingControl)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim ctl As TELTANORAccountClassEditingControl = TryCast(DataGridView.EditingControl, TELTANORAccountClassEditingControl)
            If ctl Is Nothing Then Return
            Dim grid As TELTANORGridNET = TryCast(DataGridView, TELTANORGridNET)
            If grid IsNot Nothing Then ctl.CopyLayoutFrom(grid.GlobalAccountClass)
            Dim text As String = FormattedText(initialFormattedValue)
            If text.Trim.Length = 0 AndAlso Not String.IsNullOrEmpty(ctl.FldPresetAllFields) Then
                ctl.Text = ctl.FormatAcct(ctl.FldPresetAllFields)
            Else
                ctl.Text = text
            End If
            ctl.EditingControlValueChanged = False
        End Sub

    End Class

    ''' <summary>
    ''' The TELTANORAccountClass a TELTANORAccountClassCell is edited with. It takes the grid's
    ''' GlobalAccountClass layout and hands back the formatted account ("" when blank).
    ''' </summary>
    Public Class TELTANORAccountClassEditingControl
        Inherits TELTANORAccountClass
        Implements IDataGridViewEditingControl

        Private _grid As DataGridView
        Private _rowIndex As Integer
        Private _valueChanged As Boolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            _valueChanged = True
            If _grid IsNot Nothing Then _grid.NotifyCurrentCellDirty(True)
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                _grid = value
            End Set
        End Property

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                If ClipText.Length = 0 Then Return ""
                Return FormatAcct(Text)
            End Get
            Set(value As Object)
                Text = FormattedText(value)
            End Set
        End Property

        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return _rowIndex
            End Get
            Set(value As Integer)
                _rowIndex = value
            End Set
        End Property

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _valueChanged
            End Get
            Set(value As Boolean)
                _valueChanged = value
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.IBeam
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = dataGridViewCellStyle.Font
            ForeColor = dataGridViewCellStyle.ForeColor
            BackColor = dataGridViewCellStyle.BackColor
        End Sub

        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return TextBoxWantsKey(Me, keyData, dataGridViewWantsInputKey)
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return EditingControlFormattedValue
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub

    End Class

#End Region

End Namespace
