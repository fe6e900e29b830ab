' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. The grid: settings, data binding, cells, cursor and selection.
' Row 0 is the header row and column 0 the row-header column (one fixed row and column).
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _styles As CellStyleCollection
        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private _dataSource As Object
        Private _view As DataView
        Private _rowsDirty As Boolean
        Private _allowAddNew As Boolean
        Private _drawMode As DrawModeEnum
        Private _row As Integer = -1, _col As Integer = -1, _rowSel As Integer = -1, _colSel As Integer = -1
        Private _updating As Integer

        Public Event AfterRowColChange As EventHandler(Of RangeEventArgs)
        Public Event EnterCell As EventHandler
        Public Event AfterScroll As EventHandler(Of RangeEventArgs)
        Public Event AfterResizeColumn As EventHandler(Of RowColEventArgs)
        Public Event OwnerDrawCell As EventHandler(Of OwnerDrawCellEventArgs)
        Public Event AfterFilter As EventHandler
        Public Event PropertyValueChanged As PropertyValueChangedEventHandler

        Public Sub New()
            _styles = New CellStyleCollection(Me)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _rows.Raw.Add(New Row(Me))
            _cols.Raw.Add(New Column(Me))
            InitView()
        End Sub

        ' Settings that only change the looks or editing, which this grid does not offer.
        Public Property AllowEditing As Boolean
        Public Property AllowDelete As Boolean
        Public Property AllowFiltering As Boolean
        Public Property AllowFreezing As AllowFreezingEnum
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Both
        Public Property AllowSorting As AllowSortingEnum
        Public Property AutoSearch As AutoSearchEnum
        Public Property AutoSearchDelay As Double
        Public Property AutoResize As Boolean
        ' The designer's column layout: "count,fixed,..." sets the number of columns and fixed columns.
        Private _columnInfo As String
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(value As String)
                _columnInfo = value
                Dim parts = If(value, "").Split(","c)
                Dim n As Integer
                If parts.Length > 1 AndAlso Integer.TryParse(parts(0), n) Then
                    _cols.Count = n
                    If Integer.TryParse(parts(1), n) Then _cols.Fixed = n
                End If
            End Set
        End Property
        Public Property ExtendLastCol As Boolean
        Public Property ShowSortPosition As ShowSortPositionEnum
        Public Property ShowThemedHeaders As ShowThemedHeadersEnum
        Public Property SubtotalPosition As SubtotalPositionEnum
        Public Property VisualStyle As VisualStyle

        Public Property AutoGenerateColumns As Boolean = True
        Public Property AutoClipboard As Boolean
        Public Property ClipboardCopyMode As ClipboardCopyModeEnum
        ' First character separates cells, second separates rows.
        Public Property ClipSeparators As String = vbTab & vbLf

        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property

        Public Property DrawMode As DrawModeEnum
            Get
                Return _drawMode
            End Get
            Set(value As DrawModeEnum)
                _drawMode = value
                Repaint()
            End Set
        End Property

        ' Bound grids show one more, empty row at the end.
        Public Property AllowAddNew As Boolean
            Get
                Return _allowAddNew
            End Get
            Set(value As Boolean)
                _allowAddNew = value
                If IsBound Then _rowsDirty = True : OnLayoutChanged()
            End Set
        End Property

#Region "Binding"

        ' A DataTable (shown through its DefaultView), a DataView, another C1FlexGrid (its cells
        ' are copied) or Nothing; a DataView without a table, like Nothing, shows no data. The
        ' getter returns the object that was set.
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                If _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf OnListChanged
                _view = Nothing
                _rowsDirty = False
                _dataSource = value
                If TypeOf value Is C1FlexGrid Then
                    CopyFrom(DirectCast(value, C1FlexGrid))
                ElseIf TypeOf value Is DataTable OrElse (TypeOf value Is DataView AndAlso CType(value, DataView).Table IsNot Nothing) Then
                    _view = If(TryCast(value, DataView), DirectCast(value, DataTable).DefaultView)
                    AddHandler _view.ListChanged, AddressOf OnListChanged
                    If AutoGenerateColumns Then
                        _cols.Raw.RemoveRange(_cols.Fixed, Math.Max(0, _cols.Raw.Count - _cols.Fixed))
                        While _cols.Raw.Count < _cols.Fixed
                            _cols.Raw.Add(New Column(Me))
                        End While
                        SyncColumns()
                    End If
                    _rows.Raw.Clear()
                    BuildRows()
                Else
                    _rows.Raw.RemoveRange(_rows.Fixed, Math.Max(0, _rows.Raw.Count - _rows.Fixed))
                    _cols.Raw.RemoveRange(_cols.Fixed, Math.Max(0, _cols.Raw.Count - _cols.Fixed))
                End If
                ResetView()
                Dim r = If(_rows.Raw.Count > _rows.Fixed, _rows.Fixed, -1)
                Dim c = If(_cols.Raw.Count > _cols.Fixed, _cols.Fixed, -1)
                SetCursor(r, c, r, c, False)
            End Set
        End Property

        Friend ReadOnly Property IsBound As Boolean
            Get
                Return _view IsNot Nothing
            End Get
        End Property

        Friend Function DataColumnOf(c As Column) As DataColumn
            Dim i = DataIndexOf(c)
            Return If(i < 0, Nothing, _view.Table.Columns(i))
        End Function

        Friend Function DataIndexOf(c As Column) As Integer
            If _view Is Nothing OrElse c.Name = "" Then Return -1
            Return _view.Table.Columns.IndexOf(c.Name)
        End Function

        ' Adds a column for each data column not shown yet and drops those whose data column is gone.
        Private Sub SyncColumns()
            Dim t = _view.Table
            _cols.Raw.RemoveAll(Function(c) c.Bound AndAlso Not t.Columns.Contains(c.Name))
            For Each dc As DataColumn In t.Columns
                If _cols.IndexOf(dc.ColumnName) < 0 Then
                    Dim c As New Column(Me) With {.Name = dc.ColumnName}
                    c.Bound = True
                    _cols.Raw.Add(c)
                End If
            Next
        End Sub

        ' One row per item of the view, in the view's order; rows already shown keep their settings.
        Private Sub BuildRows()
            _rowsDirty = False
            Dim known As New Dictionary(Of DataRow, Row)
            For Each r In _rows.Raw
                If r.DataRowView IsNot Nothing Then known(r.DataRowView.Row) = r
            Next
            Dim fixedRows = _rows.Raw.Where(Function(r) r.DataRowView Is Nothing).Take(_rows.Fixed).ToList()
            _rows.Raw.Clear()
            _rows.Raw.AddRange(fixedRows)
            While _rows.Raw.Count < _rows.Fixed
                _rows.Raw.Add(New Row(Me))
            End While
            For i = 0 To _view.Count - 1
                Dim drv = _view(i)
                Dim r As Row = Nothing
                If Not known.TryGetValue(drv.Row, r) Then r = New Row(Me)
                r.DataRowView = drv
                _rows.Raw.Add(r)
            Next
            If _allowAddNew Then _rows.Raw.Add(New Row(Me))
            ClampCursor()
            OnLayoutChanged()
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    Repaint()
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorDeleted, ListChangedType.PropertyDescriptorChanged
                    If AutoGenerateColumns Then SyncColumns()
                    OnLayoutChanged()
                Case Else
                    _rowsDirty = True
                    OnLayoutChanged()
            End Select
        End Sub

        Friend Sub SyncRows()
            If _rowsDirty AndAlso _view IsNot Nothing Then BuildRows()
        End Sub

        Private Sub CopyFrom(src As C1FlexGrid)
            _rows.Raw.Clear()
            _cols.Raw.Clear()
            For Each sc As Column In src.Cols
                Dim c As New Column(Me)
                c.CopyColumn(sc)
                _cols.Raw.Add(c)
            Next
            For Each sr As Row In src.Rows
                Dim r As New Row(Me)
                r.CopyFrom(sr)
                _rows.Raw.Add(r)
            Next
            _rows.Fixed = src.Rows.Fixed
            _cols.Fixed = src.Cols.Fixed
            For r = 0 To _rows.Raw.Count - 1
                For c = 0 To _cols.Raw.Count - 1
                    Me(r, c) = src(r, c)
                Next
            Next
        End Sub

#End Region

#Region "Cells"

        ' Row 0 holds the column captions; bound cells read and write the data row.
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Dim r = _rows.Items(row), c = _cols.Raw(col)
                If row = 0 AndAlso _rows.Fixed > 0 Then Return c.Caption
                If r.DataRowView IsNot Nothing Then
                    Dim i = DataIndexOf(c)
                    If i >= 0 Then Return r.DataRowView(i)
                End If
                Dim v As Object = Nothing
                If r.Values IsNot Nothing Then r.Values.TryGetValue(c, v)
                Return v
            End Get
            Set(value As Object)
                Dim r = _rows.Items(row), c = _cols.Raw(col)
                If row = 0 AndAlso _rows.Fixed > 0 Then
                    c.Caption = FilterCondition.TextOf(value)
                    Return
                End If
                Dim i = If(r.DataRowView Is Nothing, -1, DataIndexOf(c))
                If i >= 0 Then
                    r.DataRowView.Row(i) = If(value, DBNull.Value)
                Else
                    If r.Values Is Nothing Then r.Values = New Dictionary(Of Column, Object)
                    r.Values(c) = value
                End If
                Repaint()
            End Set
        End Property

        Default Public Property Item(row As Integer, colName As String) As Object
            Get
                Return Me(row, ColIndex(colName))
            End Get
            Set(value As Object)
                Me(row, ColIndex(colName)) = value
            End Set
        End Property

        Private Function ColIndex(name As String) As Integer
            Dim i = _cols.IndexOf(name)
            If i < 0 Then Throw New ArgumentException("No column named '" & name & "'.")
            Return i
        End Function

        ' The cell's text as shown: the column's (or row's) Format applied to formattable values.
        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            Dim v = Me(row, col)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If row >= _rows.Fixed AndAlso col >= _cols.Fixed AndAlso TypeOf v Is IFormattable Then
                Dim fmt = _cols.Raw(col).Format
                If fmt = "" Then fmt = _rows.Items(row).Format
                If fmt <> "" Then
                    Try
                        Return DirectCast(v, IFormattable).ToString(fmt, Nothing)
                    Catch ex As FormatException
                    End Try
                End If
            End If
            Return v.ToString()
        End Function

        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            Dim r = _rows.Items(row)
            If r.CellStyles Is Nothing Then r.CellStyles = New Dictionary(Of Column, CellStyle)
            r.CellStyles(_cols.Raw(col)) = style
            Repaint()
        End Sub

        ' The style the cell is painted with: cell style, then row, then column, then Normal/Fixed.
        Public Function GetCellStyleDisplay(row As Integer, col As Integer) As CellStyle
            Dim r = _rows.Items(row), c = _cols.Raw(col)
            Dim cs As CellStyle = Nothing
            If r.CellStyles IsNot Nothing Then r.CellStyles.TryGetValue(c, cs)
            If row < _rows.Fixed OrElse col < _cols.Fixed Then
                Return CellStyle.Compose(Me, _styles.Fixed, cs, r.OwnStyleFixed, c.OwnStyleFixed)
            End If
            Return CellStyle.Compose(Me, _styles.Normal, cs, r.OwnStyle, c.OwnStyle)
        End Function

        ' Style drops the cell styles; any other flag also drops the unbound cell values.
        Public Sub Clear(Optional flags As ClearFlags = ClearFlags.All)
            For Each r In _rows.Items
                If (flags And ClearFlags.Style) <> 0 Then r.CellStyles = Nothing
                If (flags And Not ClearFlags.Style) <> 0 Then r.Values = Nothing
            Next
            Repaint()
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating = Math.Max(0, _updating - 1)
            Repaint()
        End Sub

        Private Sub BeginInitImpl() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitImpl() Implements ISupportInitialize.EndInit
        End Sub

#End Region

#Region "Cursor and selection"

        Public Property Row As Integer
            Get
                SyncRows()
                Return _row
            End Get
            Set(value As Integer)
                SetCursor(value, _col, value, _col, True)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                SetCursor(_row, value, _row, value, True)
            End Set
        End Property

        Public ReadOnly Property ColSel As Integer
            Get
                Return _colSel
            End Get
        End Property

        ' The selected block, normalized (r1 <= r2, c1 <= c2).
        Public ReadOnly Property Selection As CellRange
            Get
                SyncRows()
                Dim s As New CellRange(_row, _col, _rowSel, _colSel)
                s.Normalize()
                Return s
            End Get
        End Property

        ' Moves the cursor to (row, col) and the other selection corner to (rowSel, colSel).
        Friend Sub SetCursor(row As Integer, col As Integer, rowSel As Integer, colSel As Integer, scroll As Boolean)
            Dim nr = _rows.Items.Count, nc = _cols.Raw.Count
            row = Math.Max(-1, Math.Min(row, nr - 1)) : rowSel = Math.Max(-1, Math.Min(rowSel, nr - 1))
            col = Math.Max(-1, Math.Min(col, nc - 1)) : colSel = Math.Max(-1, Math.Min(colSel, nc - 1))
            Dim changed = row <> _row OrElse col <> _col
            _row = row : _col = col : _rowSel = rowSel : _colSel = colSel
            If scroll Then ShowCell(rowSel, colSel)
            Repaint()
            If changed Then
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs())
                RaiseEvent EnterCell(Me, EventArgs.Empty)
            End If
        End Sub

        Private Sub ClampCursor()
            Dim nr = _rows.Raw.Count, nc = _cols.Raw.Count
            _row = Math.Min(_row, nr - 1) : _rowSel = Math.Min(_rowSel, nr - 1)
            _col = Math.Min(_col, nc - 1) : _colSel = Math.Min(_colSel, nc - 1)
        End Sub

#End Region

#Region "Filters"

        ' Shows the data rows that pass every active column filter, then raises AfterFilter.
        Friend Sub ApplyFilters()
            Dim active = _cols.Raw.Where(Function(c) c.Filter.IsActive).ToList()
            Dim rows = _rows.Items
            For r = _rows.Fixed To rows.Count - 1
                Dim ok = True
                For Each c In active
                    If Not c.Filter.Apply(Me(r, c.Index)) Then ok = False : Exit For
                Next
                rows(r).Visible = ok
            Next
            RaiseEvent AfterFilter(Me, EventArgs.Empty)
        End Sub

#End Region

        Friend Sub OnCountChanged()
            ClampCursor()
            OnLayoutChanged()
        End Sub

        Friend Sub Repaint()
            If _updating = 0 AndAlso IsHandleCreated Then Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf OnListChanged
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
