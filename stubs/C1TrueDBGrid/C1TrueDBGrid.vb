' Stand-in for the ComponentOne C1TrueDBGrid control, written for this project: the editable
' column-mapping grid of CompareStepsControl2, a UserControl around a DataGridView in virtual mode
' that reads and writes a DataView; its last row (index RowCount) is the add-new row.
Imports System.ComponentModel

Namespace C1.Win.C1TrueDBGrid

    Public Class C1TrueDBGrid
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly _grid As New DataGridView
        Private _view As DataView
        Private ReadOnly _cols As New C1DataColumnCollection
        Private ReadOnly _splits As New SplitCollection
        Private ReadOnly _selected As New SelectedRowCollection
        Private _holdSelection As Boolean
        Private _allowAddNew As Boolean
        Private _newRow As DataRowView
        Private _dropDown As C1TrueDBDropdown

        Public Event AfterColUpdate As ColEventHandler
        Public Event AfterDelete As EventHandler
        Public Event AfterInsert As EventHandler
        Public Event Change As EventHandler
        Public Event FetchCellStyle As FetchCellStyleEventHandler
        Public Event FetchRowStyle As FetchRowStyleEventHandler
        Public Event OnAddNew As EventHandler

        Public Sub New()
            With _grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .BackgroundColor = SystemColors.Window
            End With
            _selected.Grid = _grid
            Controls.Add(_grid)
            AddHandler _grid.CellValueNeeded, AddressOf OnCellValueNeeded
            AddHandler _grid.CellValuePushed, AddressOf OnCellValuePushed
            AddHandler _grid.CellFormatting, AddressOf OnCellFormatting
            AddHandler _grid.CellParsing, AddressOf OnCellParsing
            AddHandler _grid.CellValidating, AddressOf OnCellValidating
            AddHandler _grid.CellBeginEdit, AddressOf OnCellBeginEdit
            AddHandler _grid.CellClick, AddressOf OnCellClick
            AddHandler _grid.EditingControlShowing, AddressOf OnEditingControlShowing
            AddHandler _grid.KeyDown, AddressOf OnGridKeyDown
            AddHandler _grid.SelectionChanged, AddressOf OnSelectionChanged
            AddHandler _grid.CurrentCellChanged, Sub(s, e) HideDropDown()
            AddHandler _grid.Scroll, Sub(s, e) HideDropDown()
            AddHandler _grid.DataError, Sub(s, e) e.ThrowException = False
        End Sub

        Public Property CaptionStyle As New Style
        Public Property VisualStyle As VisualStyle
        Public Property GroupByCaption As String
        Public Property PropBag As String
        Public Property FetchRowStyles As Boolean
        Public Property AllowDelete As Boolean
        Public ReadOnly Property Images As New ArrayList
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property PrintInfo As New PrintInfo

        Public ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public ReadOnly Property Splits As SplitCollection
            Get
                Return _splits
            End Get
        End Property

        Public ReadOnly Property SelectedRows As SelectedRowCollection
            Get
                Return _selected
            End Get
        End Property

        Public Property AllowAddNew As Boolean
            Get
                Return _allowAddNew
            End Get
            Set(value As Boolean)
                _allowAddNew = value
                SyncRows()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _view
            End Get
            Set(value As Object)
                Bind(CType(value, DataView), False)
            End Set
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(_view Is Nothing, 0, _view.Count)
            End Get
        End Property

        ' The current row.
        Public Property Bookmark As Integer
            Get
                Return If(_grid.CurrentCell Is Nothing, -1, _grid.CurrentCell.RowIndex)
            End Get
            Set(value As Integer)
                Dim col As DataGridViewColumn = _grid.Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(c) c.Visible)
                If col Is Nothing OrElse value < 0 OrElse value >= _grid.RowCount Then Return
                _holdSelection = True
                Try
                    _grid.CurrentCell = _grid(col.Index, value)
                Finally
                    _holdSelection = False
                End Try
            End Set
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As String) As Object
            Get
                If row = RowCount Then Return ""
                Return _view(row)(column)
            End Get
        End Property

        Public Sub SetDataBinding(dataSource As Object, dataMember As String, holdFields As Boolean)
            Bind(CType(dataSource, DataView), holdFields)
        End Sub

        Public Sub Rebind(holdFields As Boolean)
            Bind(_view, holdFields)
        End Sub

        ' Commits the cell being edited.
        Public Sub UpdateData()
            _grid.EndEdit()
        End Sub

        ' Deletes the row at Bookmark.
        Public Sub Delete()
            Dim row As Integer = Bookmark
            If _view Is Nothing OrElse row < 0 OrElse row >= _view.Count Then Return
            _holdSelection = True
            Try
                _grid.CurrentCell = Nothing
                _view(row).Delete()
            Finally
                _holdSelection = False
            End Try
            _selected.RowDeleted(row)
            Bookmark = Math.Min(row, RowCount - 1)
            RaiseEvent AfterDelete(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Function ReadCurrent(field As String) As Object
            If _newRow IsNot Nothing Then Return _newRow(field)
            Dim row As Integer = Bookmark
            Return If(row >= 0 AndAlso row < RowCount, _view(row)(field), Nothing)
        End Function

        Friend Sub WriteCurrent(field As String, value As Object)
            If _newRow IsNot Nothing Then
                _newRow(field) = value
            ElseIf Bookmark >= 0 Then
                WriteCell(Bookmark, field, value)
            End If
        End Sub

        ' A write into the add-new row adds a row to the view, raising OnAddNew and AfterInsert.
        Private Sub WriteCell(row As Integer, field As String, value As Object)
            If _view Is Nothing Then Return
            If row < _view.Count Then
                _view(row)(field) = value
                Return
            End If
            _newRow = _view.AddNew()
            Try
                RaiseEvent OnAddNew(Me, EventArgs.Empty)
                _newRow(field) = value
                _newRow.EndEdit()
            Finally
                _newRow = Nothing
            End Try
            RaiseEvent AfterInsert(Me, EventArgs.Empty)
        End Sub

        Private Sub Bind(view As DataView, holdFields As Boolean)
            HideDropDown()
            If Not holdFields OrElse view Is Nothing OrElse view.Table Is Nothing OrElse
                    Not view.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).SequenceEqual(_cols.List.Select(Function(c) c.DataField)) Then
                BuildColumns(view)
            End If
            If _view IsNot view Then
                If _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf OnListChanged
                _view = view
                If _view IsNot Nothing Then AddHandler _view.ListChanged, AddressOf OnListChanged
            End If
            SyncRows()
        End Sub

        Private Sub BuildColumns(view As DataView)
            _grid.CurrentCell = Nothing
            _grid.Columns.Clear()
            _cols.List.Clear()
            Dim display As C1DisplayColumnCollection = _splits(0).DisplayColumns
            display.List.Clear()
            If view Is Nothing OrElse view.Table Is Nothing Then Return
            For Each dc As DataColumn In view.Table.Columns
                Dim gc As New DataGridViewTextBoxColumn With {.Name = dc.ColumnName, .HeaderText = dc.Caption,
                    .SortMode = DataGridViewColumnSortMode.NotSortable}
                _grid.Columns.Add(gc)
                Dim col As New C1DataColumn(dc.ColumnName, gc, Me)
                _cols.List.Add(col)
                display.List.Add(New C1DisplayColumn(col))
            Next
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            SyncRows()
        End Sub

        ' Shows one grid row per view row, plus the add-new row.
        Private Sub SyncRows()
            Dim n As Integer = If(_grid.Columns.Count = 0, 0, RowCount + If(_allowAddNew, 1, 0))
            If _grid.RowCount <> n Then
                If _grid.CurrentCell IsNot Nothing AndAlso _grid.CurrentCell.RowIndex >= n Then _grid.CurrentCell = Nothing
                _grid.RowCount = n
            End If
            _grid.Invalidate()
        End Sub

        Private Function ColumnAt(index As Integer) As C1DataColumn
            Return If(index < 0, Nothing, _cols.Find(_grid.Columns(index)))
        End Function

        Private Sub OnCellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col IsNot Nothing AndAlso e.RowIndex < RowCount Then e.Value = _view(e.RowIndex)(col.DataField)
        End Sub

        Private Sub OnCellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            WriteCell(e.RowIndex, col.DataField, If(e.Value, DBNull.Value))
            RaiseEvent AfterColUpdate(Me, New ColEventArgs)
        End Sub

        Private Sub OnCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex > RowCount Then Return
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            If col.ValueItems.Translate Then
                Dim i As Integer = col.ValueItems.IndexOf(e.Value)
                If i >= 0 Then
                    e.Value = col.ValueItems.Values(i).DisplayValue
                    e.FormattingApplied = True
                End If
            End If
            Dim display As C1DisplayColumn = _splits(0).DisplayColumns.Find(col)
            If Not FetchRowStyles AndAlso Not display.FetchStyle Then Return
            Dim st As New Style With {.Font = If(e.CellStyle.Font, _grid.Font)}
            Dim font As Font = st.Font
            If FetchRowStyles Then RaiseEvent FetchRowStyle(Me, New FetchRowStyleEventArgs(e.RowIndex, st))
            If display.FetchStyle Then RaiseEvent FetchCellStyle(Me, New FetchCellStyleEventArgs(e.RowIndex, display, st))
            If Not st.BackColor.IsEmpty Then e.CellStyle.BackColor = st.BackColor
            If st.Font IsNot font Then e.CellStyle.Font = st.Font
        End Sub

        Private Sub OnCellParsing(sender As Object, e As DataGridViewCellParsingEventArgs)
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col Is Nothing OrElse Not col.ValueItems.Translate Then Return
            Dim item As ValueItem = col.ValueItems.FindText(e.Value)
            If item IsNot Nothing Then
                e.Value = item.Value
                e.ParsingApplied = True
            End If
        End Sub

        Private Sub OnCellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs)
            If Not _grid.IsCurrentCellInEditMode Then Return
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col Is Nothing OrElse Not col.ValueItems.Validate OrElse col.ValueItems.Values.Count = 0 Then Return
            If col.ValueItems.IndexOf(e.FormattedValue) < 0 AndAlso col.ValueItems.FindText(e.FormattedValue) Is Nothing Then e.Cancel = True
        End Sub

        ' A column whose value items cycle on click is changed by clicks only.
        Private Sub OnCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col IsNot Nothing AndAlso col.ValueItems.CycleOnClick Then e.Cancel = True
        End Sub

        Private Sub OnCellClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 Then Return
            Dim col As C1DataColumn = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            If col.ValueItems.CycleOnClick AndAlso col.ValueItems.Values.Count > 0 AndAlso e.RowIndex < RowCount Then
                Dim items As ValueItems = col.ValueItems
                Dim nextItem As ValueItem = items.Values((items.IndexOf(_view(e.RowIndex)(col.DataField)) + 1) Mod items.Values.Count)
                _view(e.RowIndex)(col.DataField) = nextItem.Value
                RaiseEvent Change(Me, EventArgs.Empty)
                RaiseEvent AfterColUpdate(Me, New ColEventArgs)
            ElseIf col.DropDown IsNot Nothing AndAlso col.DropDown.DataSource IsNot Nothing Then
                ShowDropDown(col, e.ColumnIndex, e.RowIndex)
            End If
        End Sub

        Private Sub ShowDropDown(col As C1DataColumn, column As Integer, row As Integer)
            HideDropDown()
            Dim dd As C1TrueDBDropdown = col.DropDown
            If dd.Parent IsNot Me Then Controls.Add(dd)
            Dim r As Rectangle = _grid.GetCellDisplayRectangle(column, row, False)
            Dim y As Integer = r.Bottom
            If y + dd.Height > ClientSize.Height AndAlso r.Top - dd.Height >= 0 Then y = r.Top - dd.Height
            dd.Location = New Point(Math.Max(0, Math.Min(r.Left, ClientSize.Width - dd.Width)), y)
            dd.Picked = Sub(value)
                            HideDropDown()
                            _grid.EndEdit()
                            WriteCell(row, col.DataField, value)
                            RaiseEvent Change(Me, EventArgs.Empty)
                            RaiseEvent AfterColUpdate(Me, New ColEventArgs)
                            _grid.Focus()
                        End Sub
            _dropDown = dd
            dd.Visible = True
            dd.BringToFront()
        End Sub

        Private Sub HideDropDown()
            If _dropDown IsNot Nothing Then _dropDown.Visible = False
            _dropDown = Nothing
        End Sub

        Private Sub OnEditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
            RemoveHandler e.Control.TextChanged, AddressOf OnEditorTextChanged
            AddHandler e.Control.TextChanged, AddressOf OnEditorTextChanged
        End Sub

        Private Sub OnEditorTextChanged(sender As Object, e As EventArgs)
            If _grid.IsCurrentCellInEditMode Then RaiseEvent Change(Me, EventArgs.Empty)
        End Sub

        ' Del deletes the selected rows, or the current row when none is selected.
        Private Sub OnGridKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode <> Keys.Delete OrElse Not AllowDelete OrElse _grid.IsCurrentCellInEditMode Then Return
            Dim rows As New List(Of Integer)(_selected.List)
            If rows.Count = 0 Then rows.Add(Bookmark)
            For i As Integer = rows.Count - 1 To 0 Step -1
                Bookmark = rows(i)
                Delete()
            Next
            _selected.Clear()
            e.Handled = True
        End Sub

        Private Sub OnSelectionChanged(sender As Object, e As EventArgs)
            If _holdSelection Then Return
            _selected.List.Clear()
            For Each r As DataGridViewRow In _grid.SelectedRows
                If r.Index < RowCount Then _selected.List.Add(r.Index)
            Next
            _selected.List.Sort()
        End Sub

    End Class

End Namespace
