Imports Compare

Namespace Selvirix
''' <summary>
''' Matches table keys against one catalog, schema and table name. ucData.PruneMissingExpressions
''' sets the three names before each query and passes the Match functions to Where. The table
''' type of a key is not compared. Names compare as Visual Basic strings, so Nothing and "" are
''' equal.
''' </summary>
Friend Class QualifiedTableFilter
    Friend _catalogNameFilter As String = ""
    Friend _schemaNameFilter As String = ""
    Friend _tableNameFilter As String = ""

    ''' <summary>
    ''' True when the key's schema and table equal the filter's; the catalog is not part of this
    ''' key.
    ''' </summary>
    Friend Function MatchSchemaTableRecord(ByVal record As SchemaTableKey(Of String, String, String)) As Boolean
        Return record.TableSchema = _schemaNameFilter AndAlso record.TableName = _tableNameFilter
    End Function

    ''' <summary>
    ''' True when the key's catalog, schema and table all equal the filter's.
    ''' </summary>
    Friend Function MatchQualifiedTableRecord(ByVal record As QualifiedTableKey(Of String, String, String, String)) As Boolean
        Return record.TableCatalog = _catalogNameFilter AndAlso record.TableSchema = _schemaNameFilter AndAlso record.TableName = _tableNameFilter
    End Function
End Class
End Namespace
