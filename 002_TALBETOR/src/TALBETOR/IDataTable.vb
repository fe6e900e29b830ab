' Declares a table's catalog, schema and table names, display and query names, default and custom
' select, where and order-by text, and its owning CDataSource.
Imports TALBETOR.Constants
Namespace TALBETOR
Public Interface IDataTable
  Property ID As String
  Property CatalogName As String
  Property SchemaName As String
  Property TableName As String
  Property DisplayName As String
  Property QueryName As String
  Property SelectDefault As String
  Property WhereDefault As String
  Property OrderByDefault As String
  Property WhereCustom As String
  Property OrderByCustom As String
  Property DisplayOrderByCustom As String
  ''' <summary>
  ''' Both delimiters are read-only here, so an implementation must supply them rather than accept
  ''' them from callers.
  ''' </summary>
  ReadOnly Property LeftDelimiter As String
  ReadOnly Property RightDelimiter As String
  Property DataSource As CDataSource
  Property DataTableType As DataTableTypeEnum

End Interface
End Namespace
