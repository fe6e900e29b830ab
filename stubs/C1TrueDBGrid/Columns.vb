' Stand-in for the ComponentOne C1TrueDBGrid control, written for this project: the column,
' split and selection collections of the grid and the dropdown, each backed by a DataGridView column.
Namespace C1.Win.C1TrueDBGrid

    Public Class C1DataColumn
        Friend ReadOnly GridColumn As DataGridViewColumn
        Private ReadOnly _field As String
        Private ReadOnly _owner As C1TrueDBGrid

        Friend Sub New(field As String, gridColumn As DataGridViewColumn, owner As C1TrueDBGrid)
            _field = field
            Me.GridColumn = gridColumn
            _owner = owner
        End Sub

        Public ReadOnly Property DataField As String
            Get
                Return _field
            End Get
        End Property

        Public Property Caption As String
            Get
                Return GridColumn.HeaderText
            End Get
            Set(value As String)
                GridColumn.HeaderText = value
            End Set
        End Property

        Public ReadOnly Property ValueItems As New ValueItems
        Public Property DropDown As C1TrueDBDropdown

        ' The value of this column in the grid's current row (or in the row being added).
        Public Property Value As Object
            Get
                Return _owner?.ReadCurrent(_field)
            End Get
            Set(value As Object)
                _owner?.WriteCurrent(_field, value)
            End Set
        End Property
    End Class

    Public Class C1DataColumnCollection
        Friend ReadOnly List As New List(Of C1DataColumn)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As C1DataColumn
            Get
                Return List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As C1DataColumn
            Get
                For Each c As C1DataColumn In List
                    If String.Equals(c.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("No column named " & name)
            End Get
        End Property

        Friend Function Find(gridColumn As DataGridViewColumn) As C1DataColumn
            Return List.Find(Function(c) c.GridColumn Is gridColumn)
        End Function
    End Class

    Public Class C1DisplayColumn
        Private ReadOnly _col As C1DataColumn

        Friend Sub New(col As C1DataColumn)
            _col = col
        End Sub

        Public ReadOnly Property DataColumn As C1DataColumn
            Get
                Return _col
            End Get
        End Property

        Public Property FetchStyle As Boolean

        Public Property Visible As Boolean
            Get
                Return _col.GridColumn.Visible
            End Get
            Set(value As Boolean)
                _col.GridColumn.Visible = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _col.GridColumn.Width
            End Get
            Set(value As Integer)
                _col.GridColumn.Width = value
            End Set
        End Property

        Public Sub AutoSize()
            Dim g As DataGridView = _col.GridColumn.DataGridView
            If g IsNot Nothing Then g.AutoResizeColumn(_col.GridColumn.Index, DataGridViewAutoSizeColumnMode.AllCells)
        End Sub
    End Class

    Public Class C1DisplayColumnCollection
        Friend ReadOnly List As New List(Of C1DisplayColumn)

        Default Public ReadOnly Property Item(name As String) As C1DisplayColumn
            Get
                For Each c As C1DisplayColumn In List
                    If String.Equals(c.DataColumn.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("No column named " & name)
            End Get
        End Property

        Friend Function Find(col As C1DataColumn) As C1DisplayColumn
            Return List.Find(Function(c) c.DataColumn Is col)
        End Function
    End Class

    Public Class Split
        Public ReadOnly Property DisplayColumns As New C1DisplayColumnCollection
    End Class

    Public Class SplitCollection
        Friend ReadOnly List As New List(Of Split) From {New Split}

        Default Public ReadOnly Property Item(index As Integer) As Split
            Get
                Return List(index)
            End Get
        End Property
    End Class

    ' Row indexes (bookmarks) of the selected rows, lowest first.
    Public Class SelectedRowCollection
        Friend ReadOnly List As New List(Of Integer)
        Friend Grid As DataGridView

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Integer
            Get
                Return List(index)
            End Get
        End Property

        Public Sub Clear()
            List.Clear()
            Grid?.ClearSelection()
        End Sub

        Friend Sub RowDeleted(row As Integer)
            List.Remove(row)
            For i As Integer = 0 To List.Count - 1
                If List(i) > row Then List(i) -= 1
            Next
        End Sub
    End Class

End Namespace
