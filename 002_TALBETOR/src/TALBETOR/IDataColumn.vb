' Declares the members of a column object: names, distinct and total counts, type information,
' literal prefix and suffix, and the queries behind its values.
Namespace TALBETOR
  Public Interface IDataColumn
    Property ID As String
    Property ColumnName As String
    Property DisplayName As String
    Property DistinctCount As Integer
    Property TotalCount As Integer
    Property DataType As Integer
    Property DataTable As CDataTable
    ''' <summary>
    ''' Typed DataTable, whereas the property named DataTable holds a CDataTable.
    ''' </summary>
    Property ColValues As DataTable
    Property ValueQuery As String
    Property UsedColumns As String
    Property CountType As TreeValueCountTypeEnum
    Property LiteralPrefix As String
    Property LiteralSuffix As String
    ReadOnly Property IsDate As Boolean
    Property SystemDataType As String
  End Interface
End Namespace
