' Stand-in for the client framework's data grid (TELTANORSystem.GUI.Controls.TELTANORGridNET).
Imports System.ComponentModel

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A DataGridView with row helpers (AddRow, RemoveRow, GoToRow, GotoCell, MoveTo...), an
    ''' OutputGrid export of what the grid shows, an Editable switch, and the account and money
    ''' editors (GlobalAccountClass, GlobalMoneyTextBox) its account and money columns edit with.
    ''' </summary>
    Public Class TELTANORGridNET
        Inherits DataGridView

        ''' <summary>The kind of grid a designer declared; stored.</summary>
        Public Enum GridColumnType
            None = 0
            DefaultType
            General
            Generic
            OrdinaryColumn
            TEXT
            [ReadOnly]
            All
            Unbound
            BoundToDataTable
            HR
            CCC_ACTUAL_HOURS
        End Enum

        ''' <summary>Which columns an import fills; stored.</summary>
        Public Enum ImportSpecifiedColumns As Long
            AllColumns = 0
        End Enum

        Private ReadOnly _globalAccountClass As New TELTANORAccountClass()
        Private ReadOnly _globalMoneyTextBox As New TELTANORMoneyTextBox()
        Private _editable As Boolean = True
        Private _gridFont As Font
        Private _headerFont As Font
        Private _gridBold As Boolean
        Private _headerBold As Boolean
        Private _wordWrap As Boolean

        ''' <summary>Rows removed by code from a grid bound to a DataView or DataTable leave that list too, as they do on .NET.</summary>
        Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
            Return New BoundRowCollection(Me)
        End Function

        ''' <summary>The top-left cell shown (Mono leaves DataGridView.FirstDisplayedCell unset until code sets it).</summary>
        Public Shadows Property FirstDisplayedCell As DataGridViewCell
            Get
                If MyBase.FirstDisplayedCell IsNot Nothing Then Return MyBase.FirstDisplayedCell
                Dim row = Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Visible)
                Dim col = Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault
                If row Is Nothing OrElse col Is Nothing Then Return Nothing
                Return Me(col.Index, row.Index)
            End Get
            Set(value As DataGridViewCell)
                MyBase.FirstDisplayedCell = value
            End Set
        End Property

        Public Sub New()
            RowTemplate = New GridRow()
        End Sub

        ''' <summary>
        ''' The grid's rows. Once code has cleared the current cell, a bound row can be hidden even while
        ''' the bound list's position is on it, as the program does before a delete (Mono's
        ''' DataGridViewRow refuses to hide the position's row).
        ''' </summary>
        Private Class GridRow
            Inherits DataGridViewRow

            ''' <summary>DataGridViewBand's own Visible setter, called without DataGridViewRow's position check.</summary>
            Private Shared ReadOnly _setBandVisible As Action(Of DataGridViewBand, Boolean) = BandVisibleSetter()

            Private Shared Function BandVisibleSetter() As Action(Of DataGridViewBand, Boolean)
                Dim m As New Reflection.Emit.DynamicMethod("SetBandVisible", Nothing, {GetType(DataGridViewBand), GetType(Boolean)}, GetType(GridRow), True)
                Dim il = m.GetILGenerator()
                il.Emit(Reflection.Emit.OpCodes.Ldarg_0)
                il.Emit(Reflection.Emit.OpCodes.Ldarg_1)
                il.Emit(Reflection.Emit.OpCodes.Call, GetType(DataGridViewBand).GetProperty("Visible").GetSetMethod())
                il.Emit(Reflection.Emit.OpCodes.Ret)
                Return CType(m.CreateDelegate(GetType(Action(Of DataGridViewBand, Boolean))), Action(Of DataGridViewBand, Boolean))
            End Function

            Public Overrides Property Visible As Boolean
                Get
                    Return MyBase.Visible
                End Get
                Set(value As Boolean)
                    If value OrElse DataGridView Is Nothing OrElse DataGridView.CurrentCell IsNot Nothing OrElse DataBoundItem Is Nothing Then
                        MyBase.Visible = value
                    Else
                        _setBandVisible(Me, False)
                        DataGridView.Invalidate()
                    End If
                End Set
            End Property
        End Class

        Private Class BoundRowCollection
            Inherits DataGridViewRowCollection

            Private ReadOnly _grid As DataGridView

            Public Sub New(ByVal grid As DataGridView)
                MyBase.New(grid)
                _grid = grid
            End Sub

            Public Overrides Sub Remove(ByVal dataGridViewRow As DataGridViewRow)
                RemoveAt(dataGridViewRow.Index)
            End Sub

            Public Overrides Sub RemoveAt(ByVal index As Integer)
                Dim item = TryCast(Me(index).DataBoundItem, DataRowView)
                If _grid.DataSource IsNot Nothing AndAlso item IsNot Nothing Then
                    ' An edit open on the row would otherwise be written to the row that takes its place.
                    _grid.EndEdit()
                    If _grid.CurrentCell IsNot Nothing AndAlso _grid.CurrentCell.RowIndex = index Then _grid.CurrentCell = Nothing
                    item.Delete()
                Else
                    ' Mono's RemoveAt calls Remove, which comes back here: an unbound row goes through the base Remove.
                    MyBase.Remove(Me(index))
                End If
            End Sub
        End Class

#Region "Designer settings"
        Public Property ColumnType As GridColumnType = GridColumnType.None

        ''' <summary>
        ''' True lets the user edit cells (EditMode EditOnEnter); False leaves editing to code
        ''' (EditMode EditProgrammatically).
        ''' </summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                EditMode = If(value, DataGridViewEditMode.EditOnEnter, DataGridViewEditMode.EditProgrammatically)
            End Set
        End Property

        ''' <summary>Whether the user gets a new-row line (AllowUserToAddRows).</summary>
        Public Property AllowAddNew As Boolean
            Get
                Return AllowUserToAddRows
            End Get
            Set(value As Boolean)
                AllowUserToAddRows = value
            End Set
        End Property

        ''' <summary>True keeps Tab moving between cells; False lets Tab leave the grid.</summary>
        Public Property InterceptTabs As Boolean
            Get
                Return Not StandardTab
            End Get
            Set(value As Boolean)
                StandardTab = Not value
            End Set
        End Property

        ''' <summary>True makes a right click move the current cell to the clicked cell.</summary>
        Public Property ChangeCellOnRightClick As Boolean

        Public Property GridFont As Font
            Get
                Return _gridFont
            End Get
            Set(value As Font)
                _gridFont = value
                ApplyFonts()
            End Set
        End Property

        Public Property GridBold As Boolean
            Get
                Return _gridBold
            End Get
            Set(value As Boolean)
                _gridBold = value
                ApplyFonts()
            End Set
        End Property

        Public Property HeaderFont As Font
            Get
                Return _headerFont
            End Get
            Set(value As Font)
                _headerFont = value
                ApplyFonts()
            End Set
        End Property

        Public Property HeaderBold As Boolean
            Get
                Return _headerBold
            End Get
            Set(value As Boolean)
                _headerBold = value
                ApplyFonts()
            End Set
        End Property

        Private Sub ApplyFonts()
            If _gridFont IsNot Nothing Then
                DefaultCellStyle.Font = If(_gridBold, New Font(_gridFont, _gridFont.Style Or FontStyle.Bold), _gridFont)
            End If
            If _headerFont IsNot Nothing Then
                ColumnHeadersDefaultCellStyle.Font = If(_headerBold, New Font(_headerFont, _headerFont.Style Or FontStyle.Bold), _headerFont)
            End If
        End Sub

        ''' <summary>Height of new rows.</summary>
        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(value As Integer)
                RowTemplate.Height = value
            End Set
        End Property

        ''' <summary>True wraps cell text.</summary>
        Public Property WordWrap As Boolean
            Get
                Return _wordWrap
            End Get
            Set(value As Boolean)
                _wordWrap = value
                DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        ''' <summary>Folder OutputGrid writes to; the temp folder when blank.</summary>
        Public Property FileSaveLocation As String

        ''' <summary>The district record the account columns' layout came from.</summary>
        Public Property GlobalGLDSYSDistrict As Object

        Public Property AutoTabInReadOnlyCell As Boolean
        Public Property ProcessBackTabKeyPressed As Boolean
        Public Property PresetNewAccountClassColumnWithWildCards As Boolean
        Public Property GrowingCombo As Boolean
        Public Property SmartCombo As Boolean
        Public Property Persistence As Boolean
        Public Property JustCalculateNoOfPages As Boolean
        Public Property ImportAllowFixedLengthFile As Boolean
        Public Property ImportAppendData As Boolean
        Public Property ImportBypassRowsWithDuplicateData As Boolean
        Public Property ImportColumns As ImportSpecifiedColumns = ImportSpecifiedColumns.AllColumns
        Public Property ImportFileLocation As String
        Public Property ImportFixedLengthFileFilter As String
        Public Property ImportFixedLengthFileFilterCol As Integer = -1
        Public Property ImportMaximumRows As Long
        Public Property ImportProcessEveryAcctLine As Boolean
        Public Property ImportRemoveHeader As Boolean
        Public Property ImportReturnFixedLengthFileRow As Boolean
#End Region

#Region "Editors"
        ''' <summary>The account layout TELTANORAccountClassColumn cells are edited with.</summary>
        Public ReadOnly Property GlobalAccountClass As TELTANORAccountClass
            Get
                Return _globalAccountClass
            End Get
        End Property

        ''' <summary>The money settings TELTANORMoneyTextBoxColumn cells are edited with.</summary>
        Public ReadOnly Property GlobalMoneyTextBox As TELTANORMoneyTextBox
            Get
                Return _globalMoneyTextBox
            End Get
        End Property

        Private _rebinding As Boolean

        ''' <summary>A column bound to another field after the grid was bound shows that field at once (as on
        ''' .NET; Mono leaves the cells empty until the grid is bound again).</summary>
        Protected Overrides Sub OnColumnDataPropertyNameChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnDataPropertyNameChanged(e)
            If _rebinding OrElse DataSource Is Nothing Then Return
            _rebinding = True
            Try
                Dim ds = DataSource
                ' Mono's re-binding ends an open edit into the data (row 0 after the list is dropped): cancel it.
                CancelEdit()
                DataSource = Nothing
                DataSource = ds
            Finally
                _rebinding = False
            End Try
        End Sub

        ''' <summary>An ended edit stores, as on .NET, a list cell's picked item's ValueMember value and a tick-box cell's
        ''' TrueValue or FalseValue (Mono stores the item's shown text, and True or False, and raises no CellParsing).</summary>
        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            Dim list = If(e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, TryCast(Me(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxCell), Nothing)
            Dim tick = TickCellWithValues(e.ColumnIndex, e.RowIndex)
            If IsListWithMembers(list) Then
                Dim picked = ListItemField(list, list.DisplayMember, list.Value, list.ValueMember)
                If picked IsNot Nothing Then list.Value = picked
            ElseIf tick IsNot Nothing AndAlso tick.Value IsNot Nothing Then
                Dim v = tick.Value.ToString
                If v = Boolean.TrueString Then tick.Value = tick.TrueValue
                If v = Boolean.FalseString AndAlso tick.FalseValue IsNot Nothing Then tick.Value = tick.FalseValue
            End If
            MyBase.OnCellEndEdit(e)
        End Sub

        ''' <summary>A list cell shows its item's DisplayMember text, as on .NET (Mono shows the stored value).</summary>
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.FormattingApplied OrElse e.Value Is Nothing Then Return
            Dim list = TryCast(Me(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxCell)
            If Not IsListWithMembers(list) Then Return
            Dim shown = ListItemField(list, list.ValueMember, e.Value, list.DisplayMember)
            If shown IsNot Nothing Then e.Value = shown : e.FormattingApplied = True
        End Sub

        ''' <summary>A tick-box cell whose TrueValue is not True (such as "1") is drawn ticked when it holds it; Mono reads only
        ''' True/False, so it draws such a cell unticked.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim tick = TickCellWithValues(e.ColumnIndex, e.RowIndex)
            If e.Handled OrElse tick Is Nothing OrElse TypeOf e.Value Is Boolean Then Return
            e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.ContentForeground)
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2),
                                          If(CStr(e.Value & "") = CStr(tick.TrueValue), VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.UncheckedNormal))
            e.Handled = True
        End Sub

        ''' <summary>A click on such a tick-box cell turns it from what it holds (Mono turns a "1" to ticked again) and the
        ''' change is ended into the cell at once, so it is drawn as it now stands.</summary>
        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            Dim tick = TickCellWithValues(e.ColumnIndex, e.RowIndex)
            If tick IsNot Nothing AndAlso Not TypeOf tick.Value Is Boolean Then
                tick.EditingCellFormattedValue = (CStr(tick.Value & "") = CStr(tick.TrueValue))
                tick.EditingCellValueChanged = True
            End If
            MyBase.OnCellContentClick(e)
            If tick IsNot Nothing Then EndEdit()
        End Sub

        Private Function TickCellWithValues(ByVal col As Integer, ByVal row As Integer) As DataGridViewCheckBoxCell
            If col < 0 OrElse row < 0 Then Return Nothing
            Dim tick = TryCast(Me(col, row), DataGridViewCheckBoxCell)
            If tick Is Nothing OrElse tick.TrueValue Is Nothing OrElse TypeOf tick.TrueValue Is Boolean Then Return Nothing
            Return tick
        End Function

        Private Shared Function IsListWithMembers(ByVal list As DataGridViewComboBoxCell) As Boolean
            Return list IsNot Nothing AndAlso list.DataSource IsNot Nothing AndAlso list.ValueMember <> "" AndAlso list.DisplayMember <> ""
        End Function

        ''' <summary>The toMember field of the list cell's item whose fromMember field reads as value; Nothing when none does.</summary>
        Private Shared Function ListItemField(ByVal list As DataGridViewComboBoxCell, ByVal fromMember As String, ByVal value As Object, ByVal toMember As String) As Object
            For Each entry In ListBindingHelper.GetList(list.DataSource)
                Dim props = TypeDescriptor.GetProperties(entry)
                If CStr(props(fromMember).GetValue(entry) & "") = CStr(value & "") Then Return props(toMember).GetValue(entry)
            Next
            Return Nothing
        End Function

        ''' <summary>Mono binds the grid again when its window is made (before the form's Load), ending an edit opened
        ''' before (EditOnEnter) into the data, and opens one on the first cell, whose editor then lacks the lists Load
        ''' fills. .NET opens no edit until the grid is entered: both are cancelled.</summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            CancelEdit()
            MyBase.OnHandleCreated(e)
            CancelEdit()
        End Sub

        ''' <summary>Clearing the current cell leaves its row: .NET then ends the row's edit in the bound list, so what was
        ''' written to the row reaches the table; Mono leaves it pending (the first row's edit from binding too).</summary>
        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            If CurrentCell Is Nothing AndAlso DataSource IsNot Nothing Then BindingContext(DataSource, DataMember).EndCurrentEdit()
            MyBase.OnCurrentCellChanged(e)
        End Sub

        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            If ChangeCellOnRightClick AndAlso e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If Columns(e.ColumnIndex).Visible AndAlso Rows(e.RowIndex).Visible Then CurrentCell = Me(e.ColumnIndex, e.RowIndex)
            End If
            MyBase.OnCellMouseDown(e)
        End Sub

        ''' <summary>A current cell whose row left the bound list (list cleared and filled again) has no column any
        ''' more; Mono then fails leaving it when another cell is made current. .NET has no such cell to leave.</summary>
        Protected Overrides Sub OnCellLeave(e As DataGridViewCellEventArgs)
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 OrElse e.RowIndex >= Rows.Count Then Return
            MyBase.OnCellLeave(e)
        End Sub

        Private _inCellValidating As Boolean

        ''' <summary>A CellValidating handler may call EndEdit: Mono then raises CellValidating again for the same
        ''' cell, over and over; .NET does not, and neither does this grid.</summary>
        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            If _inCellValidating Then Return
            _inCellValidating = True
            Try
                MyBase.OnCellValidating(e)
            Finally
                _inCellValidating = False
            End Try
        End Sub
#End Region

#Region "Position"
        ''' <summary>Row of the current cell, -1 when there is none.</summary>
        Public ReadOnly Property RowIndex As Integer
            Get
                If CurrentCell Is Nothing Then Return -1
                Return CurrentCell.RowIndex
            End Get
        End Property

        ''' <summary>Column of the current cell, -1 when there is none.</summary>
        Public ReadOnly Property ColIndex As Integer
            Get
                If CurrentCell Is Nothing Then Return -1
                Return CurrentCell.ColumnIndex
            End Get
        End Property

        Public Function GetCurrentRow() As Integer
            Return RowIndex
        End Function

        Public Function GetCurrentColumn() As Integer
            Return ColIndex
        End Function

        ''' <summary>Makes <paramref name="row"/> current, keeping the current column when it is visible.</summary>
        Public Sub GoToRow(row As Integer)
            If row < 0 OrElse row >= Rows.Count OrElse Not Rows(row).Visible Then Return
            Dim col As Integer = ColIndex
            If col < 0 OrElse Not Columns(col).Visible Then
                ' Mono's Columns.GetFirstColumn(Visible) finds none.
                Dim first = Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault
                If first Is Nothing Then Return
                col = first.Index
            End If
            CurrentCell = Me(col, row)
        End Sub

        ''' <summary>
        ''' Makes the cell current and focuses the grid; with <paramref name="beginEdit"/> the
        ''' cell's editor opens when the grid is Editable and the cell is not read-only.
        ''' </summary>
        Public Sub GotoCell(row As Integer, col As Integer, beginEdit As Boolean)
            CurrentCell = Me(col, row)
            Focus()
            If beginEdit AndAlso _editable AndAlso Not CurrentCell.ReadOnly Then Me.BeginEdit(True)
        End Sub

        Public Sub MoveToFirstRow()
            GoToRow(0)
        End Sub

        Public Sub MoveToLastRow()
            GoToRow(Rows.Count - If(AllowUserToAddRows, 2, 1))
        End Sub

        Public Sub MoveToNextRow()
            GoToRow(RowIndex + 1)
        End Sub

        Public Sub MoveToPreviousRow()
            GoToRow(Math.Max(0, RowIndex - 1))
        End Sub
#End Region

#Region "Rows"
        ''' <summary>The DataTable behind the grid when it is bound to one (directly, by DataView or BindingSource).</summary>
        Private Function BoundTable() As DataTable
            Dim source As Object = DataSource
            Dim bs As BindingSource = TryCast(source, BindingSource)
            If bs IsNot Nothing Then source = bs.List
            If TypeOf source Is DataTable Then Return CType(source, DataTable)
            If TypeOf source Is DataView Then Return CType(source, DataView).Table
            Return Nothing
        End Function

        ''' <summary>Adds a row holding <paramref name="values"/> (to the bound table when there is one) and returns its index.</summary>
        Public Function AddRow(ParamArray values As Object()) As Integer
            Dim table As DataTable = BoundTable()
            If table IsNot Nothing Then
                Dim dr As DataRow = table.NewRow()
                For i As Integer = 0 To Math.Min(values.Length, table.Columns.Count) - 1
                    dr(i) = If(values(i), DBNull.Value)
                Next
                table.Rows.Add(dr)
                For Each r As DataGridViewRow In Rows
                    Dim drv As DataRowView = TryCast(r.DataBoundItem, DataRowView)
                    If drv IsNot Nothing AndAlso drv.Row Is dr Then Return r.Index
                Next
                Return -1
            End If
            If values.Length = 0 Then Return Rows.Add()
            Return Rows.Add(values)
        End Function

        Public Sub RemoveRow(row As Integer)
            Rows.RemoveAt(row)
        End Sub

        ''' <summary>Empties the grid: the bound table's rows, or the grid's own rows.</summary>
        Public Sub ClearGrid()
            Dim table As DataTable = BoundTable()
            If table IsNot Nothing Then
                table.Rows.Clear()
                Return
            End If
            If DataSource IsNot Nothing Then DataSource = Nothing
            ' .NET drops the current cell (and its edit) when the rows are cleared; Mono keeps its address.
            If CurrentCell IsNot Nothing Then
                CancelEdit()
                CurrentCell = Nothing
            End If
            Rows.Clear()
        End Sub

        Public Sub SetCellValue(col As Integer, row As Integer, value As Object)
            Me(col, row).Value = value
        End Sub

        ''' <summary>Sorts by the column; SortOrder.None sorts ascending.</summary>
        Public Sub SortByColumn(col As Integer, order As SortOrder)
            Sort(Columns(col), If(order = SortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
        End Sub
#End Region

#Region "Output"
        ''' <summary>
        ''' Writes the visible columns' headers and the visible rows, as shown, to a CSV file in
        ''' FileSaveLocation (the temp folder when blank) and returns the file's path.
        ''' </summary>
        Public Function OutputGrid() As String
            Dim folder As String = If(String.IsNullOrWhiteSpace(FileSaveLocation), IO.Path.GetTempPath(), FileSaveLocation)
            IO.Directory.CreateDirectory(folder)
            Dim baseName As String = If(String.IsNullOrEmpty(Name), "Grid", Name)
            Dim path As String = IO.Path.Combine(folder, baseName & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".csv")

            Dim cols As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)() _
                .Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()

            Using w As New IO.StreamWriter(path, False, System.Text.Encoding.UTF8)
                w.WriteLine(String.Join(",", cols.Select(Function(c) CsvField(c.HeaderText))))
                For Each r As DataGridViewRow In Rows
                    If r.IsNewRow OrElse Not r.Visible Then Continue For
                    w.WriteLine(String.Join(",", cols.Select(Function(c) CsvField(FormattedText(r.Cells(c.Index).FormattedValue)))))
                Next
            End Using
            Return path
        End Function

        Private Shared Function CsvField(value As String) As String
            If value Is Nothing Then Return ""
            If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                Return """" & value.Replace("""", """""") & """"
            End If
            Return value
        End Function
#End Region

    End Class

End Namespace
