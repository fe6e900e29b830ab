' Stand-in for the ComponentOne C1TrueDBDropdown control, written for this project: a lookup list
' bound to a DataTable that C1TrueDBGrid pops up under a cell; a click on a row enters its ValueMember.
Imports System.ComponentModel

Namespace C1.Win.C1TrueDBGrid

    Public Class C1TrueDBDropdown
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly _list As New DataGridView
        Private ReadOnly _cols As New C1DataColumnCollection
        Private _table As DataTable
        Friend Picked As Action(Of Object)

        Public Sub New()
            With _list
                .Dock = DockStyle.Fill
                .AutoGenerateColumns = False
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .RowHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .BackgroundColor = SystemColors.Window
            End With
            BorderStyle = BorderStyle.FixedSingle
            Controls.Add(_list)
            AddHandler _list.CellClick, AddressOf OnListClick
        End Sub

        Public Property CaptionStyle As New Style
        Public Property EvenRowStyle As Style
        Public Property OddRowStyle As Style
        Public Property FooterStyle As Style
        Public Property HeadingStyle As Style
        Public Property HighLightRowStyle As Style
        Public Property RecordSelectorStyle As Style
        Public Property Style As Style
        Public Property VisualStyle As VisualStyle
        Public Property AllowColMove As Boolean
        Public Property AllowColSelect As Boolean
        Public Property AllowRowSizing As RowSizingEnum
        Public Property AlternatingRows As Boolean
        Public Property AllowSort As Boolean
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property FetchRowStyles As Boolean
        Public Property ScrollTips As Boolean
        Public Property RowSubDividerColor As Color
        Public Property PropBag As String
        Public Property ValueMember As String
        Public ReadOnly Property RowDivider As New GridLines
        Public ReadOnly Property Images As New ArrayList

        Public ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(_table Is Nothing, 0, _table.Rows.Count)
            End Get
        End Property

        Public ReadOnly Property RowHeight As Integer
            Get
                Return _list.RowTemplate.Height
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return _table
            End Get
            Set(value As Object)
                _table = CType(value, DataTable)
                _list.DataSource = Nothing
                _list.Columns.Clear()
                _cols.List.Clear()
                If _table Is Nothing Then
                    Visible = False
                    Return
                End If
                For Each dc As DataColumn In _table.Columns
                    Dim gc As New DataGridViewTextBoxColumn With {.DataPropertyName = dc.ColumnName, .HeaderText = dc.Caption,
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
                    _list.Columns.Add(gc)
                    _cols.List.Add(New C1DataColumn(dc.ColumnName, gc, Nothing))
                Next
                _list.DataSource = _table
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Sub OnListClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse _table Is Nothing Then Return
            Dim drv As DataRowView = TryCast(_list.Rows(e.RowIndex).DataBoundItem, DataRowView)
            If drv Is Nothing Then Return
            Dim member As String = If(String.IsNullOrEmpty(ValueMember), _table.Columns(0).ColumnName, ValueMember)
            Visible = False
            Picked?.Invoke(drv(member))
        End Sub

    End Class

End Namespace
