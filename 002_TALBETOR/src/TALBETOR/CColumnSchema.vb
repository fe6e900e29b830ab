Namespace TALBETOR
''' <summary>
''' One column's schema row (the COLUMNS rowset fields) plus its display state in the grid. The
''' display properties show in the column property panel under the labels its handler reads.
''' </summary>
<Serializable()> _
Public Class CColumnSchema
    Public Property TableCatalog As String
    Public Property TableSchema As String
    Public Property TableName As String
    Public Property ColumnName As String
    Public Property ColumnGUID As Object
    Public Property ColumnPropID As Integer
    Public Property OrdinalPosition As Integer
    Public Property HasDefault As Boolean
    Public Property ColumnDefault As String
    Public Property ColumnFlags As Integer
    Public Property IsNullable As Boolean
    Public Property DataTypeCode As Integer
    Public Property DataTypeGUID As Object
    Public Property CharMaxLength As Integer
    Public Property CharOctetLength As Integer
    Public Property NumericPrecision As Integer
    Public Property DateTimePrecision As Integer
    Public Property Description As String
    Public Property CharSetCatalog As String
    Public Property CharSetSchema As String
    Public Property CharSetName As String
    Public Property CollationCatalog As String
    Public Property CollationSchema As String
    Public Property CollationName As String
    Public Property DomainCatalog As String
    Public Property DomainSchema As String
    Public Property DomainName As String
    <ComponentModel.DisplayName("Caption")> Public Property ColumnCaption As String
    Public Property ColumnIndex As Integer
    <ComponentModel.DisplayName("Visible")> Public Property ColumnVisible As Boolean
    Public Property ColumnWidth As Integer
    <ComponentModel.DisplayName("Format")> Public Property ColumnFormat As String
    <ComponentModel.DisplayName("Font")> Public Property ColumnFont As Drawing.Font
End Class
End Namespace
