' Builds column metadata for the selected table and shows the clicked grid column's settings in
' PropertyEditor. LoadColumnSchemas filters the "ColumnSchema" table of _dataSet down to the
' selected table's schema and name, and stores one CColumnSchema per matching row on that table.
' ShowColumnDetails sets the shared _selectedColumnName field first, because the MatchesColumnName
' predicate reads it during List.Find. If a schema entry is found, the grid's current layout is
' copied into it; otherwise a lighter GridColumnLayout is built instead. ResetPropertySort keeps
' the editor out of the categorized-alphabetical sort.
Imports TALBETOR
Imports C1.Win.C1FlexGrid

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    Private Sub LoadColumnSchemas()
        If _dataSettings.SelectedTable IsNot Nothing Then
            ' Only connection-backed tables get schemas loaded; other table types return here and
            ' keep whatever ColumnSchemas list they already had.
            If _dataSettings.SelectedTable.DataTableType <> DataTableTypeEnum.Connection Then
                Return
            End If
            Dim schemaName As String = _dataSettings.SelectedTable.SchemaName
            Dim tableName As String = _dataSettings.SelectedTable.TableName

            ' Equals compares the boxed cell values, so a DBNull schema or table cell never
            ' matches a string name.
            Dim tableRows = From result As DataRow In _dataSet.Tables("ColumnSchema") Where result.Item(_columnKeyName).Equals(schemaName) AndAlso result.Item("TABLE_NAME").Equals(tableName)

            ' The list is replaced rather than appended to, so reloading the same table gives no
            ' duplicates; it is left empty when no rows match.
            _dataSettings.SelectedTable.ColumnSchemas = New List(Of CColumnSchema)
            For Each row As DataRow In tableRows
                Dim entColSchema As New CColumnSchema()
                With entColSchema
                    ' When _catalogColumn is empty, no catalog column is read and TableCatalog
                    ' becomes an empty string.
                    .TableCatalog = If(_catalogColumn <> "", row(_catalogColumn).ToString(), "") ' should not be null
                    .TableSchema = row(_columnKeyName).ToString() ' should not be Null
                    .TableName = row("TABLE_NAME").ToString() ' should not be null
                    .ColumnName = row("COLUMN_NAME").ToString() ' should not be null

                    ' Only OLE connections fill the fields below; other connection types get just
                    ' the catalog, schema, table and column names.
                    If _dataSettings.DataSource.ConnectionType = ConnectionTypeEnum.OLE Then ' ADO
                        ' Nullable numeric and GUID fields are guarded because CInt on DBNull
                        ' throws; an unguarded field keeps the value the CColumnSchema constructor
                        ' gave it.
                        If Not IsDBNull(row("COLUMN_GUID")) Then
                            .ColumnGUID = row("COLUMN_GUID")
                        End If

                        If Not IsDBNull(row("COLUMN_PROPID")) Then
                            .ColumnPropID = CInt(row("COLUMN_PROPID"))
                        End If

                        If Not IsDBNull(row("ORDINAL_POSITION")) Then
                            .OrdinalPosition = CInt(row("ORDINAL_POSITION"))
                        End If

                        ' COLUMN_HASDEFAULT, IS_NULLABLE and DATA_TYPE are converted without a
                        ' DBNull check, so a null in any of them throws InvalidCastException.
                        .HasDefault = CBool(row("COLUMN_HASDEFAULT"))
                        ' ToString on DBNull returns an empty string, so a missing default becomes
                        ' "".
                        .ColumnDefault = row("COLUMN_DEFAULT").ToString() ' can be null

                        If Not IsDBNull(row("COLUMN_FLAGS")) Then
                            .ColumnFlags = CInt(row("COLUMN_FLAGS"))
                        End If

                        .IsNullable = CBool(row("IS_NULLABLE"))
                        .DataTypeCode = CInt(row("DATA_TYPE"))

                        If Not IsDBNull(row("TYPE_GUID")) Then
                            .DataTypeGUID = row("TYPE_GUID")
                        End If

                        If Not IsDBNull(row("CHARACTER_MAXIMUM_LENGTH")) Then
                            .CharMaxLength = CInt(row("CHARACTER_MAXIMUM_LENGTH"))
                        End If

                        If Not IsDBNull(row("CHARACTER_OCTET_LENGTH")) Then
                            .CharOctetLength = CInt(row("CHARACTER_OCTET_LENGTH"))
                        End If

                        If Not IsDBNull(row("NUMERIC_PRECISION")) Then
                            .NumericPrecision = CInt(row("NUMERIC_PRECISION"))
                        End If

                        If Not IsDBNull(row("DATETIME_PRECISION")) Then
                            .DateTimePrecision = CInt(row("DATETIME_PRECISION"))
                        End If

                        .Description = row("DESCRIPTION").ToString()
                        .CharSetCatalog = row("CHARACTER_SET_CATALOG").ToString()
                        .CharSetSchema = row("CHARACTER_SET_SCHEMA").ToString()
                        .CharSetName = row("CHARACTER_SET_NAME").ToString()
                        .CollationCatalog = row("COLLATION_CATALOG").ToString()
                        .CollationSchema = row("COLLATION_SCHEMA").ToString()
                        .CollationName = row("COLLATION_NAME").ToString()
                        .DomainCatalog = row("DOMAIN_CATALOG").ToString()
                        .DomainSchema = row("DOMAIN_SCHEMA").ToString()
                        .DomainName = row("DOMAIN_NAME").ToString()
                    End If
                End With

                _dataSettings.SelectedTable.ColumnSchemas.Add(entColSchema)
            Next
        End If
    End Sub

#Region "GridColumnLayout Object"

    Private Sub ShowColumnDetails(ByVal colName As String)
        _selectedColumnName = colName
        ' Find hands each entry to MatchesColumnName, which compares it with _selectedColumnName,
        ' and returns the first match or Nothing.
        Dim columnSchema As CColumnSchema = _dataSettings.SelectedTable.ColumnSchemas.Find(AddressOf MatchesColumnName)
        If columnSchema IsNot Nothing Then
            ' Caption, index, visibility and width are copied from the grid on each click, so the
            ' editor shows the column's current layout.
            columnSchema.ColumnCaption = DataGrid.Cols(columnSchema.ColumnName).Caption
            columnSchema.ColumnIndex = DataGrid.Cols(columnSchema.ColumnName).Index
            columnSchema.ColumnVisible = DataGrid.Cols(columnSchema.ColumnName).Visible
            columnSchema.ColumnWidth = DataGrid.Cols(columnSchema.ColumnName).Width
            ' Format and font come from the grid's current column, DataGrid.Col, rather than from
            ' the column looked up by name.
            columnSchema.ColumnFormat = DataGrid.Cols(DataGrid.Col).Format
            columnSchema.ColumnFont = DataGrid.Cols(DataGrid.Col).Style.Font
            PropertyEditor.SelectedObject = columnSchema
        Else
            ' adding ColumnSchema data's too costly. make a lightweight version
            Dim gridLayout As New GridColumnLayout()
            With gridLayout
                .Caption = DataGrid.Cols(colName).Caption
                .Index = DataGrid.Cols(colName).Index
                .Name = DataGrid.Cols(colName).Name
                .Visible = DataGrid.Cols(colName).Visible
                .Width = DataGrid.Cols(colName).Width
                .Font = DataGrid.Cols(DataGrid.Col).Style.Font
                .Format = DataGrid.Cols(DataGrid.Col).Format
                ' The CType assumes the grid is bound directly to a DataTable; Expression is empty
                ' for a column that is not computed.
                .Expression = CType(DataGrid.DataSource, DataTable).Columns(colName).Expression
            End With
            PropertyEditor.SelectedObject = gridLayout
        End If

    End Sub

    ''' <summary>
    ''' This is the predicate passed to List.Find; its only input besides arg is
    ''' _selectedColumnName.
    ''' </summary>
    Private Function MatchesColumnName(ByVal arg As CColumnSchema) As Boolean
        If arg.ColumnName = _selectedColumnName Then
            Return True
        End If
        Return False
    End Function

    Private Sub ResetPropertySort(ByVal sender As Object, ByVal e As EventArgs) Handles PropertyEditor.PropertySortChanged
        If PropertyEditor.PropertySort = PropertySort.CategorizedAlphabetical Then
            ' Setting PropertySort raises PropertySortChanged again, but the new value is
            ' Categorized, so the second call changes nothing.
            PropertyEditor.PropertySort = PropertySort.Categorized
        End If
    End Sub

#End Region

End Class
End Namespace
