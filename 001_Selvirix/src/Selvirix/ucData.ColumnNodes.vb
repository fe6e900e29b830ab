' Adds column nodes beneath a tree node so the user can drill down from a table into column
' values. A table node yields its base query. A value node yields two things: its TreeFilter, a
' full SELECT that adds its own condition to its ancestors' conditions, and a narrowed ValueQuery
' for the columns added below it. For each connection type, column rows come from _dataSet's
' column table, matched on table and schema and ordered by _dataSettings. Columns already used on
' the drill path are skipped. Each new CDataColumn gets a literal prefix and suffix from the
' data-types table and is attached as the Tag of its node.
#Region "Imports"
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports TALBETOR
Imports TALBETOR.CDBFilterOps
Imports TALBETOR.DataUtils
Imports System.Text.RegularExpressions

#End Region

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl
#Region "Form Events"

#Region "Methods"
    ''' <summary>
    ''' The node's Tag type chooses the path: a CDataTable or a CDataValue is expanded, and any
    ''' other Tag returns without changes. Every column node added here becomes a child of
    ''' currentNode and carries, in ValueQuery, the query its values should be read with. It also
    ''' carries, in UsedColumns, the columns already filtered on along the way down, so later
    ''' expansions of its values continue the same chain.
    ''' </summary>
    Private Sub PopulateColumnNodes(ByRef currentNode As TreeNode)
        ' Both Select Case branches set dt before it is read after the first Select, because every
        ' other Tag type exits early.
        Dim dt As CDataTable = Nothing
        Dim parentColumn As CDataColumn
        Dim newColumn As CDataColumn
        Dim parentValue As CDataValue = Nothing
        Dim parentParentValue As CDataValue
        Dim columnNode As TreeNode = Nothing
        Dim datasetPrefix As String
        Dim currentTable As String
        Dim currentTablePrefix As String
        Dim dxValueFilter As String
        ' Delimiter-wrapped list of columns already on the drill path, such as ",Region,Year,". It
        ' stays empty for a table node, so every column of the table is offered.
        Dim usedColumns As String
        ' Query text copied into each new column's ValueQuery. For a table node it is the table's
        ' filtered base query. For a value node it is the parent column's query plus this value's
        ' condition.
        Dim currentQuery As String
        '
        newColumn = Nothing
        parentColumn = Nothing
        parentParentValue = Nothing
        datasetPrefix = Nothing
        currentTable = ""
        currentTablePrefix = ""
        currentQuery = ""
        usedColumns = ""
        dxValueFilter = ""
        '

        'check out what object type we have here:
        Select Case currentNode.Tag.GetType().FullName
            ' A table node was expanded directly, so no value condition applies and parentColumn
            ' stays Nothing.
            Case CSTTABLE_NAME
                'a table has been selected in tvwTbls. add all columns to tvwdata.
                dt = CType(currentNode.Tag, CDataTable) 'passed to this sub
                '
                With dt
                    currentTable = .TableName
                    currentQuery = .QueryName
                    ' Both WHERE parts are present and are joined with STR_AND. For example,
                    ' WhereDefault "A" and WhereCustom "B" give QueryName & STR_WHERE & "A" &
                    ' STR_AND & "B" & ")".
                    If .WhereDefault <> "" And .WhereCustom <> "" Then
                        currentQuery = currentQuery _
                            & STR_WHERE & .WhereDefault _
                            & STR_AND & .WhereCustom & ")"
                    ' Exactly one part is present. Concatenating both is enough because the other
                    ' is empty, so "A" and "" give QueryName & STR_WHERE & "A" & ")". When neither
                    ' part is present, the query name is used with no WHERE at all.
                    ElseIf .WhereDefault <> "" Or .WhereCustom <> "" Then
                        currentQuery = currentQuery _
                            & STR_WHERE & .WhereDefault _
                            & .WhereCustom & ")"
                    End If
                End With
                '
            Case CSTVALUE_NAME
                ' A value node sits under the column node it was read from, and that column points
                ' back to its owning table.
                parentValue = CType(currentNode.Tag, CDataValue) 'passed to this sub
                parentColumn = parentValue.DataColumn
                dt = parentColumn.DataTable
                '
                currentTable = dt.TableName
                '
                dxValueFilter = FormatWhereSQLValue(parentValue, _dataSettings.DataTreeDateOnly)

                ' The grandparent of a value node is either the table node or another value node
                ' above the column. That decides whether this value starts a new filter chain or
                ' extends an existing one. Any other grandparent Tag leaves TreeFilter unchanged.
                Select Case currentNode.Parent.Parent.Tag.GetType().FullName
                    Case CSTTABLE_NAME
                        Dim parentTable As CDataTable = dt
                        '
                        If (parentTable.WhereDefault <> "") And (parentTable.WhereCustom <> "") Then
                            ' TreeFilter first collects the FROM source with the table's WHERE
                            ' parts, and the SELECT list is put in front of it further down. This
                            ' mirrors how currentQuery is built in the table branch.
                            parentValue.TreeFilter = parentTable.QueryName _
                                & STR_WHERE & parentTable.WhereDefault _
                                & STR_AND & parentTable.WhereCustom & ")"
                        ElseIf (parentTable.WhereDefault <> "") Or (parentTable.WhereCustom <> "") Then
                            ' Only one WHERE part is non-empty, so joining both strings keeps just
                            ' that part.
                            parentValue.TreeFilter = parentTable.QueryName _
                                & STR_WHERE & parentTable.WhereDefault _
                                & parentTable.WhereCustom & ")"
                        Else
                            ' With no WHERE parts, this value's condition is the first one.
                            parentValue.TreeFilter = parentTable.QueryName & STR_WHERE
                        End If
                        '
                        If parentTable.SelectDefault = "" Then
                            ' When no default SELECT list is set, all columns are selected.
                            ' dxValueFilter is appended last, so after a table WHERE it follows
                            ' the closing ")" directly, and without one it directly follows
                            ' STR_WHERE.
                            parentValue.TreeFilter = STR_SELECT & "*" & STR_FROM & parentValue.TreeFilter & dxValueFilter
                        Else
                            parentValue.TreeFilter = STR_SELECT & parentTable.SelectDefault _
                                & STR_FROM & parentValue.TreeFilter _
                                & dxValueFilter
                        End If
                        ' Clears only the local alias; dt still refers to the same table and is
                        ' used below.
                        parentTable = Nothing
                        '

                    Case CSTVALUE_NAME
                        ' A value nested under another value inherits the full SELECT built for
                        ' the higher value and adds one more condition with STR_AND. The filter
                        ' therefore grows by one condition for each level of drilling, such as
                        ' Region = X, then Region = X AND Year = Y.
                        parentParentValue = CType(currentNode.Parent.Parent.Tag, CDataValue)
                        parentValue.TreeFilter = parentParentValue.TreeFilter & STR_AND & dxValueFilter
                End Select
                '
                If parentColumn.UsedColumns = STR_NULL_STRING Then
                    ' STR_NULL_STRING marks a column that was the only child added by an earlier
                    ' call, so no columns remain to offer under its values. The value's TreeFilter
                    ' has already been set at this point, so it is kept even though no child nodes
                    ' are added.
                    Exit Sub
                Else
                    ' The parent column's list already includes itself, so that column and every
                    ' column above it are excluded from the children.
                    usedColumns = parentColumn.UsedColumns
                End If
                '
                Select Case currentNode.Parent.Parent.Tag.GetType().FullName
                    ' Directly under a table, the column's ValueQuery is the table query. It
                    ' already has a WHERE clause only when the table had a WHERE part, which
                    ' decides whether STR_AND or STR_WHERE introduces the value condition.
                    Case CSTTABLE_NAME
                        'value 2b filtered are being selected from a table
                        With dt
                            If (.WhereDefault <> "") Or (.WhereCustom <> "") Then
                                ' ValueQuery ends with the table's WHERE group, so the value
                                ' condition is added with STR_AND.
                                currentQuery = parentColumn.ValueQuery & STR_AND & dxValueFilter
                            Else
                                ' The table had no WHERE parts, so ValueQuery has no WHERE yet and
                                ' this condition opens it.
                                currentQuery = parentColumn.ValueQuery & STR_WHERE & dxValueFilter
                            End If
                        End With
                    ' A parent column under another value already has a condition in its
                    ' ValueQuery, so the new one is always joined with STR_AND.
                    Case Else
                        'value to be filtered is from a Dx value, parent is not dt
                        currentQuery = parentColumn.ValueQuery & STR_AND & dxValueFilter
                End Select
            Case Else
                ' Only table and value nodes can be expanded into columns.
                Exit Sub
        End Select
        '
        If dt.SchemaName <> "" Then
            ' datasetPrefix stays Nothing when SchemaName is empty. VB string equality treats
            ' Nothing like "", so the queries below then match only rows whose Schema is empty or
            ' null.
            datasetPrefix = dt.SchemaName
            currentTablePrefix = datasetPrefix & NORMAL_OBJECT_DELIMITER_DOT
        End If
        ' Qualified prefix for node IDs. SchemaName "dbo" and table "Orders" give "dbo" &
        ' NORMAL_OBJECT_DELIMITER_DOT & "Orders" & NORMAL_OBJECT_DELIMITER_DOT, and a column "Qty"
        ' then gets that prefix followed by "Qty". Without a schema the prefix starts at the table
        ' name.
        currentTablePrefix = currentTablePrefix & currentTable & NORMAL_OBJECT_DELIMITER_DOT
        '
        Select Case dt.DataSource.ConnectionType
            ' Each connection type reads the column table with its own field types. Field(Of T)
            ' throws InvalidCastException if a metadata column holds a different type, so the
            ' casts in each branch must match what that provider's metadata load stores.
            Case ConnectionTypeEnum.SQLServer
                '
                Dim selTable = From colRow In _dataSet.Tables(CSTDATACOLUMN_NAME).AsEnumerable() _
                                Select _
                                    Table = colRow.Field(Of String)("Table"), _
                                    DataType = colRow.Field(Of Integer)("DataType"), _
                                    ColumnID = colRow.Field(Of Long)("ColumnID"), _
                                    ColName = colRow.Field(Of String)("ColName"), _
                                    Schema = colRow.Field(Of String)("Schema") _
                                Where Table = currentTable _
                                    AndAlso Schema = datasetPrefix
                ' Position order sorts by ColumnID, with the name breaking ties. Schema and Table
                ' are constant after the Where filter, so in effect only the last two keys decide
                ' the order.
                If _dataSettings.DataTreeColSortParam = DataTreeColSortParamEnum.Position Then
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColumnID) _
                                        .ThenBy(Function(table) table.ColName)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        ' OrderByDescending starts a new sort on ColumnID alone. Because LINQ
                        ' sorting is stable, equal IDs keep their earlier ascending order.
                        selTable = selTable.OrderByDescending(Function(table) table.ColumnID)
                    End If
                Else ' DefaultLorField Is DataTreeColSortParamEnum.tColumn_Name
                    ' Name order sorts by ColName, and ColumnID breaks ties between equal names.
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColName) _
                                        .ThenBy(Function(table) table.ColumnID)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        ' The descending sort by name replaces the previous ordering. Rows with
                        ' equal names stay in the order the ascending sort gave them.
                        selTable = selTable.OrderByDescending(Function(table) table.ColName)
                    End If
                End If

                '
                If selTable.Count > 0 Then
                    ' selTable is a deferred query, so Count and this loop each run the filter and
                    ' sort over the column table again.
                    For Each dtList In selTable
                        ' Both sides are wrapped in the comma delimiter so whole names are
                        ' compared. With usedColumns ",Region,Year," the test for ",Year,"
                        ' matches, while a column named "Yr" or "ear" does not.
                        If Not usedColumns.Contains(NORMAL_OBJECT_DELIMITER_COMMA & dtList.ColName & NORMAL_OBJECT_DELIMITER_COMMA) Then
                            ' only load it if not already in UsedColumns collection
                            Dim columnDataType = dtList.DataType
                            ' In SQL Server metadata a column's DataType is a numeric type ID, so
                            ' the type row is found by its ID field rather than by name.
                            Dim selType = From typeRow In _dataSet.Tables(CSTDATATYPES_NAME).AsEnumerable() _
                                Select _
                                    IDataType = typeRow.Field(Of Short)("ID"), _
                                    DataType = typeRow.Field(Of String)("DataTypeName"), _
                                    LiteralPrefix = typeRow.Field(Of String)("LiteralPrefix"), _
                                    LiteralSuffix = typeRow.Field(Of String)("LiteralSuffix") _
                                Where IDataType = columnDataType
                            '
                            newColumn = New CDataColumn

                            ' Every property the export and later drilling need is set before the
                            ' node is created, because the node's Tag holds this same object.
                            With newColumn
                                .ColumnName = dtList.ColName
                                .DisplayName = .ColumnName
                                ' The qualified ID doubles as the tree node key, which lets nodes
                                ' be looked up by schema, table and column.
                                .ID = currentTablePrefix & .ColumnName
                                .DataType = dtList.DataType
                                ' The value is -1 rather than a count; nothing in this method
                                ' computes a distinct count.
                                .DistinctCount = -1
                                .DataTable = dt
                                .ValueQuery = currentQuery

                                ' A column directly under a table starts a new list that holds
                                ' only itself.
                                If parentColumn Is Nothing Then
                                    .UsedColumns = NORMAL_OBJECT_DELIMITER_COMMA & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                Else
                                    ' The parent list already ends with the delimiter, so
                                    ' appending the name and one delimiter keeps the format. For
                                    ' example, ",Region," plus Year gives ",Region,Year,".
                                    .UsedColumns = parentColumn.UsedColumns & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                End If

                                '
                                ' add SystemDataType, LiteralPrefix and LiteralSuffix to col obj for export
                                If selType.Count > 0 Then
                                    ' selType(0) takes the first matching type row; each index
                                    ' call runs the type query again.
                                    .SystemDataType = selType(0).DataType
                                    ' Concatenating "" turns a missing, null prefix into an empty
                                    ' string, so later code can concatenate it without checks.
                                    .LiteralPrefix = selType(0).LiteralPrefix & ""
                                    .LiteralSuffix = selType(0).LiteralSuffix & ""
                                    '
                                    If .SystemDataType = STR_BIT_TYPE Then
                                        ' For SQL Server, the STR_BIT_TYPE type overrides whatever
                                        ' literal marks the type table holds, and its values get
                                        ' DOUBLE_QUOTE on both sides.
                                        .LiteralPrefix = DOUBLE_QUOTE
                                        .LiteralSuffix = DOUBLE_QUOTE
                                    End If
                                Else
                                    ' no match in cusQryDataTypes data table. all appropriate types for other db types are there so univerral adds are applied
                                    .SystemDataType = STR_LITERAL_TYPE_STRING
                                    ' Unknown types fall back to STR_LITERAL_TYPE_STRING with no
                                    ' surrounding literal marks.
                                    .LiteralPrefix = ""
                                    .LiteralSuffix = ""
                                End If

                                ' TreeNodeCollection.Add(key, text, imageKey, selectedImageKey)
                                ' uses the qualified ID as key and the bare column name as the
                                ' visible text, with the same image whether or not the node is
                                ' selected.
                                columnNode = currentNode.Nodes.Add(.ID, .ColumnName, STR_IMAGE_DATACOLUMN, STR_IMAGE_DATACOLUMN)
                                columnNode.Tag = newColumn
                            End With
                        Else
                            Continue For
                        End If
                    Next
                End If
                '
                Exit Select

            ' OLE metadata stores DataType as Short and ColumnID as Integer, and also carries a
            ' TypeName used to match the type table.
            Case ConnectionTypeEnum.OLE
                '
                Dim selTable = From colRow In _dataSet.Tables(CSTDATACOLUMN_NAME).AsEnumerable() _
                                Select _
                                    Table = colRow.Field(Of String)("Table"), _
                                    DataType = colRow.Field(Of Short)("DataType"), _
                                    ColumnID = colRow.Field(Of Integer)("ColumnID"), _
                                    ColName = colRow.Field(Of String)("ColName"), _
                                    TypeName = colRow.Field(Of String)("TypeName"), _
                                    Schema = colRow.Field(Of String)("Schema") _
                                Where Table = currentTable _
                                    AndAlso Schema = datasetPrefix
                ' Same ordering rules as the SQL Server branch.
                If _dataSettings.DataTreeColSortParam = DataTreeColSortParamEnum.Position Then
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColumnID) _
                                        .ThenBy(Function(table) table.ColName)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColumnID)
                    End If
                Else ' DefaultLorField Is DataTreeColSortParamEnum.tColumn_Name
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColName) _
                                        .ThenBy(Function(table) table.ColumnID)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColName)
                    End If
                End If

                '
                If selTable.Count > 0 Then

                    For Each dtList In selTable
                        ' Columns already on the drill path are skipped, using the same
                        ' delimiter-wrapped test.
                        If Not usedColumns.Contains(NORMAL_OBJECT_DELIMITER_COMMA & dtList.ColName & NORMAL_OBJECT_DELIMITER_COMMA) Then
                            ' only load it if not already in UsedColumns collection
                            Dim columnTypeName = dtList.TypeName
                            ' For OLE the type row is matched by TypeName, not by numeric ID. Two
                            ' columns with the same numeric DataType but different type names can
                            ' therefore get different literal marks.
                            Dim selType = From typeRow In _dataSet.Tables(CSTDATATYPES_NAME).AsEnumerable() _
                                Select _
                                    IDataType = typeRow.Field(Of Short)("ID"), _
                                    TypeName = typeRow.Field(Of String)("TypeName"), _
                                    DataType = typeRow.Field(Of String)("DataTypeName"), _
                                    LiteralPrefix = typeRow.Field(Of String)("LiteralPrefix"), _
                                    LiteralSuffix = typeRow.Field(Of String)("LiteralSuffix") _
                                Where TypeName = columnTypeName
                            newColumn = New CDataColumn

                            With newColumn
                                .ColumnName = dtList.ColName
                                .DisplayName = .ColumnName
                                .ID = currentTablePrefix & .ColumnName
                                ' OLE copies the numeric DataType onto the column. The ODBC,
                                ' Oracle and MySQL branches below do not set DataType at all.
                                .DataType = dtList.DataType
                                .DistinctCount = -1
                                .DataTable = dt
                                .ValueQuery = currentQuery

                                If parentColumn Is Nothing Then
                                    .UsedColumns = NORMAL_OBJECT_DELIMITER_COMMA & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                Else
                                    .UsedColumns = parentColumn.UsedColumns & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                End If

                                '
                                ' add SystemDataType, LiteralPrefix and LiteralSuffix to col obj for export
                                If selType.Count > 0 Then
                                    .SystemDataType = selType(0).DataType
                                    ' Unlike SQL Server, OLE applies no bit-type override; the
                                    ' prefix and suffix come from the type table as they are.
                                    .LiteralPrefix = selType(0).LiteralPrefix & ""
                                    .LiteralSuffix = selType(0).LiteralSuffix & ""
                                Else
                                    ' no match in cusQryDataTypes data table. all appropriate types for other db types are there so univerral adds are applied
                                    .SystemDataType = STR_LITERAL_TYPE_STRING
                                    .LiteralPrefix = ""
                                    .LiteralSuffix = ""
                                End If

                                ' Only this added node's Tag gets newColumn. The final
                                ' single-child check uses whichever column object was created
                                ' last.
                                columnNode = currentNode.Nodes.Add(.ID, .ColumnName, STR_IMAGE_DATACOLUMN, STR_IMAGE_DATACOLUMN)
                                columnNode.Tag = newColumn
                            End With
                        Else
                            Continue For
                        End If
                    Next
                End If
                '
                Exit Select

            ' ODBC metadata stores DataType as a type name string, which is matched against the
            ' type table's TypeName field.
            Case ConnectionTypeEnum.ODBC
                Dim selTable = From colRow In _dataSet.Tables(CSTDATACOLUMN_NAME).AsEnumerable() _
                                Select _
                                    Table = colRow.Field(Of String)("Table"), _
                                    DataType = colRow.Field(Of String)("DataType"), _
                                    ColumnID = colRow.Field(Of Integer)("ColumnID"), _
                                    ColName = colRow.Field(Of String)("ColName"), _
                                    Schema = colRow.Field(Of String)("Schema") _
                                Where Table = currentTable _
                                    AndAlso Schema = datasetPrefix
                If _dataSettings.DataTreeColSortParam = DataTreeColSortParamEnum.Position Then
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColumnID) _
                                        .ThenBy(Function(table) table.ColName)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColumnID)
                    End If
                Else ' DefaultLorField Is DataTreeColSortParamEnum.tColumn_Name
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColName) _
                                        .ThenBy(Function(table) table.ColumnID)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColName)
                    End If
                End If

                '
                If selTable.Count > 0 Then
                    For Each dtList In selTable
                        If Not usedColumns.Contains(NORMAL_OBJECT_DELIMITER_COMMA & dtList.ColName & NORMAL_OBJECT_DELIMITER_COMMA) Then
                            ' only load it if not already in UsedColumns collection
                            Dim columnDataType = dtList.DataType
                            ' In this branch the IDataType field holds TypeName text, so the Where
                            ' compares two strings. The match is exact and case-sensitive, unlike
                            ' the MySQL branch, which upper-cases the column's type first.
                            Dim selType = From typeRow In _dataSet.Tables(CSTDATATYPES_NAME).AsEnumerable() _
                                Select _
                                    IDataType = typeRow.Field(Of String)("TypeName"), _
                                    DataType = typeRow.Field(Of String)("DataTypeName"), _
                                    LiteralPrefix = typeRow.Field(Of String)("LiteralPrefix"), _
                                    LiteralSuffix = typeRow.Field(Of String)("LiteralSuffix") _
                                Where IDataType = columnDataType
                            '
                            newColumn = New CDataColumn

                            ' DataType is left unset here, so only SystemDataType, LiteralPrefix
                            ' and LiteralSuffix describe the column's type.
                            With newColumn
                                .ColumnName = dtList.ColName
                                .DisplayName = .ColumnName
                                .ID = currentTablePrefix & .ColumnName
                                .DistinctCount = -1
                                .DataTable = dt
                                .ValueQuery = currentQuery

                                If parentColumn Is Nothing Then
                                    .UsedColumns = NORMAL_OBJECT_DELIMITER_COMMA & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                Else
                                    .UsedColumns = parentColumn.UsedColumns & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                End If

                                '
                                ' add SystemDataType, LiteralPrefix and LiteralSuffix to col obj for export
                                If selType.Count > 0 Then
                                    ' Literal marks are copied as stored, with no type-specific
                                    ' override in this branch.
                                    .SystemDataType = selType(0).DataType
                                    .LiteralPrefix = selType(0).LiteralPrefix & ""
                                    .LiteralSuffix = selType(0).LiteralSuffix & ""
                                Else
                                    ' no match in cusQryDataTypes data table. all appropriate types for other db types are there so univerral adds are applied
                                    .SystemDataType = STR_LITERAL_TYPE_STRING
                                    .LiteralPrefix = ""
                                    .LiteralSuffix = ""
                                End If

                                columnNode = currentNode.Nodes.Add(.ID, .ColumnName, STR_IMAGE_DATACOLUMN, STR_IMAGE_DATACOLUMN)
                                columnNode.Tag = newColumn
                            End With
                        Else
                            Continue For
                        End If
                    Next
                End If
                '
                Exit Select

            ' Oracle metadata returns ColumnID as Decimal. The position sort still works because
            ' Decimal is comparable.
            Case ConnectionTypeEnum.Oracle
                '
                Dim selTable = From colRow In _dataSet.Tables(CSTDATACOLUMN_NAME).AsEnumerable() _
                                Select _
                                    Table = colRow.Field(Of String)("Table"), _
                                    DataType = colRow.Field(Of String)("DataType"), _
                                    ColumnID = colRow.Field(Of Decimal)("ColumnID"), _
                                    ColName = colRow.Field(Of String)("ColName"), _
                                    Schema = colRow.Field(Of String)("Schema") _
                                Where Table = currentTable _
                                    AndAlso Schema = datasetPrefix
                ' Ordering matches the other branches: position-based or name-based, each with an
                ' optional descending pass.
                If _dataSettings.DataTreeColSortParam = DataTreeColSortParamEnum.Position Then
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColumnID) _
                                        .ThenBy(Function(table) table.ColName)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColumnID)
                    End If
                Else ' DefaultLorField Is DataTreeColSortParamEnum.tColumn_Name
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColName) _
                                        .ThenBy(Function(table) table.ColumnID)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColName)
                    End If
                End If

                '
                If selTable.Count > 0 Then

                    For Each dtList In selTable
                        If Not usedColumns.Contains(NORMAL_OBJECT_DELIMITER_COMMA & dtList.ColName & NORMAL_OBJECT_DELIMITER_COMMA) Then
                            ' only load it if not already in UsedColumns collection
                            Dim columnDataType = dtList.DataType
                            ' As in ODBC, the type name text is matched against TypeName in the
                            ' type table.
                            Dim selType = From typeRow In _dataSet.Tables(CSTDATATYPES_NAME).AsEnumerable() _
                                Select _
                                    IDataType = typeRow.Field(Of String)("TypeName"), _
                                    DataType = typeRow.Field(Of String)("DataTypeName"), _
                                    LiteralPrefix = typeRow.Field(Of String)("LiteralPrefix"), _
                                    LiteralSuffix = typeRow.Field(Of String)("LiteralSuffix") _
                                Where IDataType = columnDataType
                            newColumn = New CDataColumn

                            With newColumn
                                .ColumnName = dtList.ColName
                                .DisplayName = .ColumnName
                                .ID = currentTablePrefix & .ColumnName
                                ' DataType is not set for Oracle columns either; the type is
                                ' carried only through SystemDataType.
                                .DistinctCount = -1
                                .DataTable = dt
                                .ValueQuery = currentQuery

                                If parentColumn Is Nothing Then
                                    .UsedColumns = NORMAL_OBJECT_DELIMITER_COMMA & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                Else
                                    .UsedColumns = parentColumn.UsedColumns & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                End If

                                '
                                ' add SystemDataType, LiteralPrefix and LiteralSuffix to col obj for export
                                If selType.Count > 0 Then
                                    .SystemDataType = selType(0).DataType
                                    .LiteralPrefix = selType(0).LiteralPrefix & ""
                                    .LiteralSuffix = selType(0).LiteralSuffix & ""
                                Else
                                    ' no match in cusQryDataTypes data table. all appropriate types for other db types are there so univerral adds are applied
                                    .SystemDataType = STR_LITERAL_TYPE_STRING
                                    .LiteralPrefix = ""
                                    .LiteralSuffix = ""
                                End If

                                columnNode = currentNode.Nodes.Add(.ID, .ColumnName, STR_IMAGE_DATACOLUMN, STR_IMAGE_DATACOLUMN)
                                columnNode.Tag = newColumn
                            End With
                        Else
                            Continue For
                        End If
                    Next
                End If
                '
                Exit Select

            ' MySQL reads columns from two tables, table columns and view columns, which use
            ' different field names for the owning object and schema. Union merges them and drops
            ' duplicate rows, so a name present in both lists with identical fields appears only
            ' once.
            Case ConnectionTypeEnum.MySQL
                '
                Dim selTable = (From colRow In _dataSet.Tables(CSTDATACOLUMN_NAME).AsEnumerable() _
                                Select _
                                    Table = colRow.Field(Of String)("TABLE_NAME"), _
                                    DataType = colRow.Field(Of String)("DATA_TYPE"), _
                                    ColumnID = colRow.Field(Of ULong)("ORDINAL_POSITION"), _
                                    ColName = colRow.Field(Of String)("COLUMN_NAME"), _
                                    Schema = colRow.Field(Of String)("TABLE_SCHEMA") _
                                Where Table = currentTable _
                                    AndAlso Schema = datasetPrefix).Union( _
                                From colRow In _dataSet.Tables(CSTDATAVIEWCOLUMN_NAME).AsEnumerable() _
                                Select _
                                    Table = colRow.Field(Of String)("VIEW_NAME"), _
                                    DataType = colRow.Field(Of String)("DATA_TYPE"), _
                                    ColumnID = colRow.Field(Of ULong)("ORDINAL_POSITION"), _
                                    ColName = colRow.Field(Of String)("COLUMN_NAME"), _
                                    Schema = colRow.Field(Of String)("VIEW_SCHEMA") _
                                Where Table = currentTable _
                                    AndAlso Schema = datasetPrefix)
                ' Sorting is applied to the merged table and view columns, so both kinds of column
                ' are interleaved by the chosen key.
                If _dataSettings.DataTreeColSortParam = DataTreeColSortParamEnum.Position Then
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColumnID) _
                                        .ThenBy(Function(table) table.ColName)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColumnID)
                    End If
                Else ' DefaultLorField Is DataTreeColSortParamEnum.tColumn_Name
                    selTable = selTable.OrderBy(Function(table) table.Schema) _
                                        .ThenBy(Function(table) table.Table) _
                                        .ThenBy(Function(table) table.ColName) _
                                        .ThenBy(Function(table) table.ColumnID)

                    ' sort order ASC or DESC ?
                    If _dataSettings.DataTreeSortCols = SortDirectionEnum.Descending Then
                        selTable = selTable.OrderByDescending(Function(table) table.ColName)
                    End If
                End If
                '
                If selTable.Count > 0 Then
                    ' Each pass over selTable runs the Union again over both metadata tables.
                    For Each dtList In selTable
                        ' Columns already filtered on higher in the tree are not offered again.
                        If Not usedColumns.Contains(NORMAL_OBJECT_DELIMITER_COMMA & dtList.ColName & NORMAL_OBJECT_DELIMITER_COMMA) Then
                            ' only load it if not already in UsedColumns collection
                            Dim columnDataType = dtList.DataType.ToUpper()
                            ' The column's DATA_TYPE is upper-cased before it is compared with
                            ' TypeName, so the type table must store MySQL type names in upper
                            ' case. This branch reads the "DataType" field instead of
                            ' "DataTypeName".
                            Dim selType = From typeRow In _dataSet.Tables(CSTDATATYPES_NAME).AsEnumerable() _
                                Select _
                                    IDataType = typeRow.Field(Of String)("TypeName"), _
                                    DataType = typeRow.Field(Of String)("DataType"), _
                                    LiteralPrefix = typeRow.Field(Of String)("LiteralPrefix"), _
                                    LiteralSuffix = typeRow.Field(Of String)("LiteralSuffix") _
                                Where IDataType = columnDataType
                            newColumn = New CDataColumn

                            With newColumn
                                .ColumnName = dtList.ColName
                                .DisplayName = .ColumnName
                                .ID = currentTablePrefix & .ColumnName
                                .DistinctCount = -1
                                .DataTable = dt
                                .ValueQuery = currentQuery

                                If parentColumn Is Nothing Then
                                    .UsedColumns = NORMAL_OBJECT_DELIMITER_COMMA & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                Else
                                    .UsedColumns = parentColumn.UsedColumns & .ColumnName & NORMAL_OBJECT_DELIMITER_COMMA
                                End If

                                '
                                ' add SystemDataType, LiteralPrefix and LiteralSuffix to col obj for export
                                If selType.Count > 0 Then
                                    .SystemDataType = selType(0).DataType
                                    ' For MySQL the literal marks come only from this type check:
                                    ' the four STR_MYSQL_QUOTED_TYPE values get DOUBLE_QUOTE, and
                                    ' every other type gets no marks, whatever the type table
                                    ' says.
                                    Select Case selType(0).DataType.ToString()
                                        Case STR_MYSQL_QUOTED_TYPE1, STR_MYSQL_QUOTED_TYPE2, STR_MYSQL_QUOTED_TYPE3, STR_MYSQL_QUOTED_TYPE4
                                            .LiteralPrefix = DOUBLE_QUOTE
                                            .LiteralSuffix = DOUBLE_QUOTE
                                        Case Else
                                            .LiteralPrefix = ""
                                            .LiteralSuffix = ""
                                    End Select
                                Else
                                    ' no match in cusQryDataTypes data table. all appropriate types for other db types are there so univerral adds are applied
                                    .SystemDataType = STR_LITERAL_TYPE_STRING
                                    .LiteralPrefix = ""
                                    .LiteralSuffix = ""
                                End If

                                ' A node is added for each column that passed the used-column
                                ' test, in the sorted order.
                                columnNode = currentNode.Nodes.Add(.ID, .ColumnName, STR_IMAGE_DATACOLUMN, STR_IMAGE_DATACOLUMN)
                                columnNode.Tag = newColumn
                            End With
                        Else
                            Continue For
                        End If
                    Next
                End If
                '
                Exit Select
        End Select
        '
        If Not newColumn Is Nothing And currentNode.Nodes.Count = 1 Then
            ' When this expansion leaves exactly one child, that column is the last one not yet
            ' used. Marking it with STR_NULL_STRING makes a later expansion of its values exit
            ' right after setting TreeFilter. The count includes any children the node already
            ' had, so the check only works on a node that had no children before this call.
            newColumn.UsedColumns = STR_NULL_STRING
        End If
    End Sub
#End Region

#End Region

End Class
End Namespace
