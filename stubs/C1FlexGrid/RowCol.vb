' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. Rows, columns, their collections and cell ranges.
Namespace C1.Win.C1FlexGrid

    Public MustInherit Class RowCol
        Friend ReadOnly Grid As C1FlexGrid
        Friend OwnStyle As CellStyle
        Friend OwnStyleFixed As CellStyle
        Friend OwnDataType As Type
        Friend Size As Integer = -1
        Private _visible As Boolean = True
        Private _format As String = ""

        Friend Sub New(grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public Overridable Property DataType As Type
            Get
                Return OwnDataType
            End Get
            Set(value As Type)
                OwnDataType = value
            End Set
        End Property

        Public Property Style As CellStyle
            Get
                If OwnStyle Is Nothing Then OwnStyle = New CellStyle(Grid, Grid.Styles.Normal)
                Return OwnStyle
            End Get
            Set(value As CellStyle)
                OwnStyle = value
                Grid.Repaint()
            End Set
        End Property

        Public Property StyleFixed As CellStyle
            Get
                If OwnStyleFixed Is Nothing Then OwnStyleFixed = New CellStyle(Grid, Grid.Styles.Fixed)
                Return OwnStyleFixed
            End Get
            Set(value As CellStyle)
                OwnStyleFixed = value
                Grid.Repaint()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                Grid.OnLayoutChanged()
            End Set
        End Property

        Public Property UserData As Object

        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = If(value, "")
                Grid.Repaint()
            End Set
        End Property

        Friend Sub CopyFrom(src As RowCol)
            OwnDataType = src.DataType
            If src.OwnStyle IsNot Nothing Then OwnStyle = src.OwnStyle.CopyFor(Grid, Grid.Styles.Normal)
            If src.OwnStyleFixed IsNot Nothing Then OwnStyleFixed = src.OwnStyleFixed.CopyFor(Grid, Grid.Styles.Fixed)
            _visible = src._visible
            _format = src._format
            UserData = src.UserData
            Size = src.Size
        End Sub
    End Class

    Public Class Row
        Inherits RowCol
        Friend DataRowView As DataRowView
        Friend Values As Dictionary(Of Column, Object)
        Friend CellStyles As Dictionary(Of Column, CellStyle)

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub

        Public ReadOnly Property DataSource As Object
            Get
                Return DataRowView
            End Get
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Private _name As String = ""
        Private _caption As String
        Private _filter As IC1ColumnFilter = New ColumnFilter()
        Friend Bound As Boolean

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
                Grid.Repaint()
            End Set
        End Property

        Public Property Caption As String
            Get
                If _caption IsNot Nothing Then Return _caption
                Dim dc = Grid.DataColumnOf(Me)
                Return If(dc Is Nothing, "", dc.Caption)
            End Get
            Set(value As String)
                _caption = If(value, "")
                Grid.Repaint()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return Size
            End Get
            Set(value As Integer)
                Size = value
                Grid.OnLayoutChanged()
            End Set
        End Property

        Public Property AllowResizing As Boolean = True
        Public Property ImageAlign As ImageAlignEnum

        Public Property TextAlign As TextAlignEnum
            Get
                Return Style.TextAlign
            End Get
            Set(value As TextAlignEnum)
                Style.TextAlign = value
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return Grid.Cols.Raw.IndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property DataIndex As Integer
            Get
                Return Grid.DataIndexOf(Me)
            End Get
        End Property

        Public Overrides Property DataType As Type
            Get
                If OwnDataType IsNot Nothing Then Return OwnDataType
                Dim dc = Grid.DataColumnOf(Me)
                Return If(dc Is Nothing, Nothing, dc.DataType)
            End Get
            Set(value As Type)
                OwnDataType = value
            End Set
        End Property

        ' Never Nothing: setting Nothing puts back an empty filter, then the filters are applied.
        Public Property Filter As IC1ColumnFilter
            Get
                Return _filter
            End Get
            Set(value As IC1ColumnFilter)
                _filter = If(value, New ColumnFilter())
                Grid.ApplyFilters()
            End Set
        End Property

        Public ReadOnly Property ActiveFilter As IC1ColumnFilter
            Get
                Return If(_filter.IsActive, _filter, Nothing)
            End Get
        End Property

        Public Sub Move(index As Integer)
            Dim l = Grid.Cols.Raw
            l.Remove(Me)
            l.Insert(Math.Max(0, Math.Min(index, l.Count)), Me)
            Grid.OnLayoutChanged()
        End Sub

        Friend Sub CopyColumn(src As Column)
            CopyFrom(src)
            _name = src.Name
            AllowResizing = src.AllowResizing
            ImageAlign = src.ImageAlign
        End Sub
    End Class

    ' What the row and column collections share: the fixed (header) and frozen counts.
    Public MustInherit Class RowColCollection
        Protected ReadOnly _grid As C1FlexGrid
        Private _fixed As Integer = 1
        Private _frozen As Integer

        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub

        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                _fixed = Math.Max(0, value)
                _grid.OnCountChanged()
            End Set
        End Property

        Public Property Frozen As Integer
            Get
                Return _frozen
            End Get
            Set(value As Integer)
                _frozen = Math.Max(0, value)
                _grid.OnCountChanged()
            End Set
        End Property
    End Class

    Public Class RowCollection
        Inherits RowColCollection
        Implements IEnumerable
        Friend ReadOnly Raw As New List(Of Row)
        Private _defaultSize As Integer = -1

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub

        ' The rows, brought up to date with the bound view first.
        Friend ReadOnly Property Items As List(Of Row)
            Get
                _grid.SyncRows()
                Return Raw
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return Items.Count
            End Get
            Set(value As Integer)
                If _grid.IsBound Then Return
                While Raw.Count < value
                    Raw.Add(New Row(_grid))
                End While
                If Raw.Count > value Then Raw.RemoveRange(Math.Max(0, value), Raw.Count - Math.Max(0, value))
                _grid.OnCountChanged()
            End Set
        End Property

        Public Property DefaultSize As Integer
            Get
                Return If(_defaultSize > 0, _defaultSize, _grid.Font.Height + 4)
            End Get
            Set(value As Integer)
                _defaultSize = value
                _grid.OnLayoutChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return Items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList().GetEnumerator()
        End Function
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection
        Implements IEnumerable
        Friend ReadOnly Raw As New List(Of Column)

        Friend Sub New(grid As C1FlexGrid)
            MyBase.New(grid)
        End Sub

        Public Property Count As Integer
            Get
                Return Raw.Count
            End Get
            Set(value As Integer)
                While Raw.Count < value
                    Raw.Add(New Column(_grid))
                End While
                If Raw.Count > value Then Raw.RemoveRange(Math.Max(0, value), Raw.Count - Math.Max(0, value))
                _grid.OnCountChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return Raw(index)
            End Get
        End Property

        ' Nothing when no column has that name.
        Default Public ReadOnly Property Item(name As String) As Column
            Get
                Dim i = IndexOf(name)
                Return If(i < 0, Nothing, Raw(i))
            End Get
        End Property

        Friend Function IndexOf(name As String) As Integer
            Dim i = Raw.FindIndex(Function(c) c.Name = name)
            If i < 0 Then i = Raw.FindIndex(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            Return i
        End Function

        Public Function Add() As Column
            Dim c As New Column(_grid)
            Raw.Add(c)
            _grid.OnCountChanged()
            Return c
        End Function

        Public Sub Remove(name As String)
            Dim i = IndexOf(name)
            If i < 0 Then Return
            Raw.RemoveAt(i)
            _grid.OnCountChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Raw.ToList().GetEnumerator()
        End Function
    End Class

    Public Class CellRange
        Public r1, c1, r2, c2 As Integer

        Friend Sub New(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.r1 = r1 : Me.c1 = c1 : Me.r2 = r2 : Me.c2 = c2
        End Sub

        Public ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property

        Public Sub Normalize()
            Dim t As Integer
            If r1 > r2 Then t = r1 : r1 = r2 : r2 = t
            If c1 > c2 Then t = c1 : c1 = c2 : c2 = t
        End Sub
    End Class

End Namespace
