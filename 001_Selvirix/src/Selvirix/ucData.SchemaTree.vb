' Builds TreeView branches that browse a data source's objects from schema metadata rows, and adds
' a profiling-results branch for the selected table. Each Build method walks rows in order and
' starts a new grouping node only when the schema, catalog or type differs from the previous row,
' so a group is shared only by consecutive rows. Table leaves carry a CDataTable in their Tag,
' while grouping nodes carry a tag constant, which tells the node kinds apart. When the loop
' starts a new type folder, the previous folder is removed if exclusion filtering left it without
' tables. AddProfileNode must set its TableProfiles tag before filling children, because the child
' helper reads that tag.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits UserControl

    ''' <summary>
    ''' Groups rows as catalog, schema, type folder and table under gTN, reading the columns
    ''' TABLE_CATALOG, TABLE_SCHEMA, TABLE_TYPE and TABLE_NAME.
    ''' </summary>
    Private Sub BuildCatalogTree(ByRef gdt_full_datatable As DataTable, ByRef gTN As TreeNode)
        Dim p_catalog_tn As TreeNode = Nothing
        Dim p_schema_tn As TreeNode = Nothing
        Dim p_datafield_tn As TreeNode = Nothing
        Dim p_cdt As CDataTable
        ' The p_old_ values hold the previous row's group values; comparing each row against them
        ' is how the loop finds a group boundary.
        Dim p_old_catalog As String = ""
        Dim p_old_schema As String = ""
        Dim p_old_type As String = ""
        Dim q_node_text As String = ""
        Dim p_include_catalog As Boolean = True
        Dim p_include_schema As Boolean = True

        'first - check if there are catalogs of data
        Dim p_distinct_catalog_names As IEnumerable(Of String)
        ' Distinct catalog names decide whether a catalog level is shown at all.
        p_distinct_catalog_names = (From dd In gdt_full_datatable.AsEnumerable Select TableCatalog = dd.Field(Of String)("TABLE_CATALOG") Order By TableCatalog).Distinct
        If p_distinct_catalog_names.Count > 0 Then
            ' The catalog level is dropped only when all rows share one blank catalog (VB's =
            ' treats Nothing as equal to ""), and gTN then becomes the parent of schemas. For
            ' example {""} gives a flat tree, while {"", "Sales"} gives two catalog nodes, one
            ' captioned Unassigned. With no rows the loop below adds nothing.
            If p_distinct_catalog_names.Count = 1 And p_distinct_catalog_names.ElementAtOrDefault(0) = "" Then
                p_include_catalog = False
                p_catalog_tn = gTN
            End If
        End If

        Dim p_distinct_schema_names As IEnumerable(Of String)
        p_distinct_schema_names = (From dd In gdt_full_datatable.AsEnumerable Select TableSchema = dd.Field(Of String)("TABLE_SCHEMA") Order By TableSchema).Distinct
        ' Same test for schemas; when the schema level is dropped, folders hang directly from the
        ' catalog node or gTN (see the Else branch below).
        If p_distinct_schema_names.Count = 1 And p_distinct_schema_names.ElementAtOrDefault(0) = "" Then
            p_include_schema = False
        End If

        ' Sorting by catalog, schema, type and name puts equal group values next to each other,
        ' which the change detection below depends on.
        Dim p_orderedDataTable = From dd In gdt_full_datatable.AsEnumerable _
                                 Select TableCatalog = dd.Field(Of String)("TABLE_CATALOG"), TableSchema = dd.Field(Of String)("TABLE_SCHEMA"), TableType = dd.Field(Of String)("TABLE_TYPE"), TableName = dd.Field(Of String)("TABLE_NAME") _
                                 Order By TableCatalog, TableSchema, TableType, TableName
        For Each row In p_orderedDataTable
            'catalog level
            If p_include_catalog Then
                ' A catalog node is made on the first row or when the catalog changes. Resetting
                ' the schema tracking makes the first non-blank schema of the new catalog always
                ' start a fresh schema node.
                If p_catalog_tn Is Nothing OrElse p_old_catalog <> row.TableCatalog Then

                    If row.TableCatalog = "" Then
                        ' A blank catalog gets the localized Unassigned caption and a fixed key
                        ' suffix in place of the empty name.
                        p_catalog_tn = gTN.Nodes.Add(gTN.Name & "!" & "ZZZaDUMMY", Me.FormResources.MainResources.GetString("LT_Unassigned"), constTreeIcon_Closed, constTreeIcon_Open)
                    Else
                        p_catalog_tn = gTN.Nodes.Add(gTN.Name & "!" & row.TableCatalog, row.TableCatalog, constTreeIcon_Closed, constTreeIcon_Open)
                    End If

                    p_catalog_tn.Tag = constTreeTag_Catalog
                    p_old_catalog = row.TableCatalog
                    p_old_schema = ""
                    p_old_type = ""
                    p_schema_tn = Nothing

                End If
            End If

            'schema level
            If p_include_schema Then
                ' A blank schema sets the schema node to Nothing without updating p_old_schema, so
                ' while the schema level is shown, rows with a blank schema are skipped at table
                ' level.
                If p_old_schema <> row.TableSchema Then
                    If row.TableSchema = "" Then
                        p_schema_tn = Nothing
                    Else
                        p_schema_tn = p_catalog_tn.Nodes.Add(p_catalog_tn.Name & "!" & row.TableSchema, row.TableSchema, constTreeIcon_Closed, constTreeIcon_Open)
                    End If

                    If p_schema_tn IsNot Nothing Then
                        p_schema_tn.Tag = constTreeTag_Schema
                        p_old_schema = row.TableSchema
                        p_old_type = ""
                    End If
                End If
            Else
                ' With the schema level off, folders are added straight under the catalog node,
                ' which is gTN when catalogs are off too.
                p_schema_tn = p_catalog_tn
            End If

            'table/view level
            If p_schema_tn IsNot Nothing Then
                ' Maps raw types to folder captions, ignoring case. For example "lookup" becomes
                ' Table, DESIGNSPECIFICATION becomes File, and an unlisted type such as SYNONYM
                ' keeps its own text.
                Select Case row.TableType.ToString.ToUpper
                    Case "DATATABLE", "LOOKUP", "IMPORTVIEW"
                        q_node_text = "Table"
                    Case "IMPORTFILE", "DESIGNSPECIFICATION"
                        q_node_text = "File"
                    Case "VIEW"
                        q_node_text = "View"
                    Case "PROCEDURE"
                        q_node_text = "Procedure"
                    Case Else
                        q_node_text = row.TableType.ToString
                End Select

                ' A new folder starts when none exists yet, when the schema node changed (the
                ' Parent test catches this even if the caption matches the previous one), or when
                ' the caption changed.
                If p_datafield_tn Is Nothing OrElse p_datafield_tn.Parent IsNot p_schema_tn OrElse p_old_type <> q_node_text Then
                    If p_datafield_tn IsNot Nothing Then
                        ' The previous folder is dropped if every table meant for it was excluded;
                        ' for example, a View folder whose only view was filtered out disappears
                        ' here.
                        If p_datafield_tn.Nodes.Count = 0 Then
                            p_datafield_tn.Remove()
                        End If

                    End If
                    ' A blank type caption gets the localized Unassigned text.
                    If q_node_text = "" Then
                        p_datafield_tn = p_schema_tn.Nodes.Add(gTN.Name & "!" & "ZZZaDUMMY", Me.FormResources.MainResources.GetString("LT_Unassigned"), constTreeIcon_Closed, constTreeIcon_Open)
                    Else
                        p_datafield_tn = p_schema_tn.Nodes.Add(gTN.Name & "!" & q_node_text, q_node_text, constTreeIcon_Closed, constTreeIcon_Open)
                    End If
                    p_datafield_tn.Tag = constTreeTag_Folder
                    p_old_type = q_node_text

                End If


                'add the table
                If Not TALBETOR.DataUtils.ExcludeDataObject(_dataSettings.DataSource.DataSourceType, constTreeTag_DataField, row.TableName) Then
                    ' Runs only for names that ExcludeDataObject did not filter for this data
                    ' source type. The CDataTable keeps the row's catalog and schema and is marked
                    ' as a Connection table.
                    p_cdt = New CDataTable(row.TableName, _dataSettings.DataSource)
                    p_cdt.CatalogName = row.TableCatalog
                    p_cdt.SchemaName = row.TableSchema
                    p_cdt.DataTableType = DataTableTypeEnum.Connection

                    ' The leaf key is the parent schema node's name plus the table name; the image
                    ' keys are constTreeTag_DataField and constTreeIcon_DataField.
                    Dim p_top_datafield_tn = p_datafield_tn.Nodes.Add(p_schema_tn.Name & "!" & row.TableName, row.TableName, constTreeTag_DataField, constTreeIcon_DataField)
                    p_top_datafield_tn.Tag = p_cdt
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds schema, type folder and table levels under gTN without a catalog level, from the
    ''' TableSchema, TableType and TableName columns plus the rows of _dataSet's File table.
    ''' </summary>
    Private Sub BuildSchemaTree(ByRef gdt_full_datatable As DataTable, ByRef gTN As TreeNode)
        Dim p_datafield_tn As TreeNode = Nothing
        Dim p_schema_tn As TreeNode = Nothing
        Dim p_cdt As CDataTable
        Dim p_old_schema As String = ""
        Dim p_old_tabletype As String = ""
        Dim p_include_schema As Boolean = True

        Dim p_distinct_schema_names As IEnumerable(Of String)
        ' The blank-schema test looks only at gdt_full_datatable, not at the File rows merged in
        ' below.
        p_distinct_schema_names = (From dd In gdt_full_datatable.AsEnumerable Select TableSchema = dd.Field(Of String)("TableSchema") Order By TableSchema).Distinct
        If p_distinct_schema_names.Count = 1 And p_distinct_schema_names.ElementAtOrDefault(0) = "" Then
            p_include_schema = False
        End If

        ' Union merges both sources into one sequence, and the outer sort groups equal schemas and
        ' types for the change detection below.
        Dim p_orderedDataTable = From tt In (From dd In gdt_full_datatable.AsEnumerable _
                                             Select TableSchema = dd.Field(Of String)("TableSchema"), TableType = dd.Field(Of String)("TableType"), TableName = dd.Field(Of String)("TableName")).Union( _
                                             From dd In _dataSet.Tables("File").AsEnumerable _
                                             Select TableSchema = dd.Field(Of String)("TableSchema"), TableType = dd.Field(Of String)("TableType"), TableName = dd.Field(Of String)("TableName")) _
                                 Order By tt.TableSchema, tt.TableType, tt.TableName
        For Each row In p_orderedDataTable

            'schema level
            If p_include_schema Then
                If p_old_schema <> row.TableSchema Then
                    If row.TableSchema = "" Then
                        p_schema_tn = Nothing
                    Else
                        ' Schema nodes here are keyed by the schema name alone, with no gTN
                        ' prefix.
                        p_schema_tn = gTN.Nodes.Add(row.TableSchema, row.TableSchema, constTreeIcon_Closed, constTreeIcon_Open)
                    End If
                    If p_schema_tn IsNot Nothing Then
                        p_schema_tn.Tag = constTreeTag_Schema
                        p_old_schema = row.TableSchema
                        p_old_tabletype = ""
                    End If
                End If
            Else
                p_schema_tn = gTN
            End If

            'table/view level
            If p_schema_tn IsNot Nothing Then

                ' The folder caption is the raw TableType, with no mapping to Table, File or View.
                If p_datafield_tn Is Nothing OrElse p_datafield_tn.Parent IsNot p_schema_tn OrElse p_old_tabletype <> row.TableType Then
                    If p_datafield_tn IsNot Nothing Then
                        If p_datafield_tn.Nodes.Count = 0 Then
                            p_datafield_tn.Remove()
                        End If
                    End If
                    If row.TableType = "" Then
                        p_datafield_tn = p_schema_tn.Nodes.Add(gTN.Name & "!" & "ZZZaDUMMY", Me.FormResources.MainResources.GetString("LT_Unassigned"), constTreeIcon_Closed, constTreeIcon_Open)
                    Else
                        p_datafield_tn = p_schema_tn.Nodes.Add(gTN.Name & "!" & row.TableType, row.TableType, constTreeIcon_Closed, constTreeIcon_Open)
                    End If
                    p_datafield_tn.Tag = constTreeTag_Folder
                    p_old_tabletype = row.TableType

                End If

                If Not TALBETOR.DataUtils.ExcludeDataObject(_dataSettings.DataSource.DataSourceType, constTreeTag_DataField, row.TableName) Then
                    p_cdt = New CDataTable(row.TableName, _dataSettings.DataSource)
                    ' These objects have no catalog level, so CatalogName is set blank.
                    p_cdt.CatalogName = ""
                    p_cdt.SchemaName = row.TableSchema
                    p_cdt.DataTableType = DataTableTypeEnum.Connection

                    Dim p_top_datafield_tn = p_datafield_tn.Nodes.Add(p_schema_tn.Name & "!" & row.TableName, row.TableName, constTreeTag_DataField, constTreeIcon_DataField)
                    p_top_datafield_tn.Tag = p_cdt
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the same levels as BuildSchemaTree from the same two sources, but without sorting the
    ''' merged rows.
    ''' </summary>
    Private Sub BuildUnionSchemaTree(ByRef gdt_full_datatable As DataTable, ByRef gTN As TreeNode)
        Dim p_type_tn As TreeNode = Nothing
        Dim p_datafield_tn As TreeNode = Nothing
        Dim p_cdt As CDataTable
        Dim p_old_schema As String = ""
        Dim p_old_sourcetype As String = ""
        Dim p_include_schema As Boolean = True

        Dim p_distinct_schema_names As IEnumerable(Of String)
        p_distinct_schema_names = (From dd In gdt_full_datatable.AsEnumerable Select TableSchema = dd.Field(Of String)("TableSchema") Order By TableSchema).Distinct
        If p_distinct_schema_names.Count = 1 And p_distinct_schema_names.ElementAtOrDefault(0) = "" Then
            p_include_schema = False
        End If

        ' With no Order By, grouping follows Union's output order: a schema or type shares a node
        ' only with the rows directly before it, and a value seen again after a different one gets
        ' another node.
        Dim p_orderedDataTable = (From dd In gdt_full_datatable.AsEnumerable _
                                  Select TableSchema = dd.Field(Of String)("TableSchema"), TableType = dd.Field(Of String)("TableType"), TableName = dd.Field(Of String)("TableName")).Union( _
                                  From dd In _dataSet.Tables("File").AsEnumerable _
                                  Select TableSchema = dd.Field(Of String)("TableSchema"), TableType = dd.Field(Of String)("TableType"), TableName = dd.Field(Of String)("TableName"))

        For Each row In p_orderedDataTable

            'schema level
            If p_include_schema Then
                If p_old_schema <> row.TableSchema Then
                    If row.TableSchema = "" Then
                        p_type_tn = Nothing
                    Else
                        ' p_type_tn is the schema-level parent here: a schema node, or gTN when
                        ' the schema level is off.
                        p_type_tn = gTN.Nodes.Add(row.TableSchema, row.TableSchema, constTreeIcon_Closed, constTreeIcon_Open)
                    End If
                    If p_type_tn IsNot Nothing Then
                        p_type_tn.Tag = constTreeTag_Schema
                        p_old_schema = row.TableSchema
                        p_old_sourcetype = ""
                    End If
                End If
            Else
                p_type_tn = gTN
            End If

            'table/view level
            If p_type_tn IsNot Nothing Then
                ' The same folder rules as above apply, with TableType compared through
                ' p_old_sourcetype.
                If p_datafield_tn Is Nothing OrElse p_datafield_tn.Parent IsNot p_type_tn OrElse p_old_sourcetype <> row.TableType Then
                    If p_datafield_tn IsNot Nothing Then
                        If p_datafield_tn.Nodes.Count = 0 Then
                            p_datafield_tn.Remove()
                        End If
                    End If
                    If row.TableType = "" Then
                        p_datafield_tn = p_type_tn.Nodes.Add(gTN.Name & "!" & "ZZZaDUMMY", Me.FormResources.MainResources.GetString("LT_Unassigned"), constTreeIcon_Closed, constTreeIcon_Open)
                    Else
                        p_datafield_tn = p_type_tn.Nodes.Add(gTN.Name & "!" & row.TableType, row.TableType, constTreeIcon_Closed, constTreeIcon_Open)
                    End If
                    p_datafield_tn.Tag = constTreeTag_Folder
                    p_old_sourcetype = row.TableType
                End If

                'add the table
                If Not TALBETOR.DataUtils.ExcludeDataObject(_dataSettings.DataSource.DataSourceType, constTreeTag_DataField, row.TableName) Then
                    p_cdt = New CDataTable(row.TableName, _dataSettings.DataSource)
                    ' The catalog is blank for these objects, as in BuildSchemaTree.
                    p_cdt.CatalogName = ""
                    p_cdt.SchemaName = row.TableSchema
                    p_cdt.DataTableType = DataTableTypeEnum.Connection

                    Dim p_top_datafield_tn = p_datafield_tn.Nodes.Add(p_type_tn.Name & "!" & row.TableName, row.TableName, constTreeTag_DataField, constTreeIcon_DataField)
                    p_top_datafield_tn.Tag = p_cdt
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends a profiling-results node under gTN that lists the active profiles of
    ''' _dataSettings.SelectedTable.
    ''' </summary>
    Private Sub AddProfileNode(ByRef gTN As TreeNode)
        Dim p_type_tn As TreeNode = Nothing
        Dim p_datafield_tn As TreeNode = Nothing
        Dim p_tableprofiles As TableProfiles = Nothing

        p_type_tn = gTN.Nodes.Add(gTN.Name & "!" & "ProfilingResults", Me.FormResources.MainResources.GetString("profiling_results"), constTreeIcon_Closed, constTreeIcon_Open)
        ' Runs before the tag is set, because this helper only clears the node and sets its
        ' tooltip.
        l_populate_treenode_profile_type(p_type_tn)

        p_tableprofiles = New TableProfiles
        p_tableprofiles.DataTableType = _dataSettings.SelectedTable.DataTableType
        ' Appending "" turns a Nothing catalog, schema or table name into "", so these properties
        ' always get a string.
        p_tableprofiles.Catalog = _dataSettings.SelectedTable.CatalogName & ""
        p_tableprofiles.Schema = _dataSettings.SelectedTable.SchemaName & ""
        p_tableprofiles.Table = _dataSettings.SelectedTable.TableName & ""

        ' Must come before l_populate_treenode_profile_field, which casts this Tag to
        ' TableProfiles.
        p_type_tn.Tag = p_tableprofiles

        'populate the datafields in the new treenode
        l_populate_treenode_profile_field(p_type_tn)
    End Sub

    ''' <summary>
    ''' Readies the profiling-results node before its tag is set: any child nodes are removed and
    ''' its tooltip names the selected table.
    ''' </summary>
    Private Sub l_populate_treenode_profile_type(ByRef gTN As TreeNode)
        gTN.Nodes.Clear()
        gTN.ToolTipText = _dataSettings.SelectedTable.DisplayName
    End Sub

    ''' <summary>
    ''' Adds one node for each active profile of the TableProfiles in the node's tag, as
    ''' RebuildProfileNodes does for the selected table node.
    ''' </summary>
    Private Sub l_populate_treenode_profile_field(ByRef gTN As TreeNode)
        Dim node As TreeNode
        ' Tag must hold TableProfiles: any other type makes DirectCast throw InvalidCastException,
        ' and Nothing fails when Profiles is read.
        For Each prof As Profile In DirectCast(gTN.Tag, TableProfiles).Profiles
            ' Inactive profiles get no node.
            If prof.Active = True Then
                ' The child key is the parent's name plus the profile name; the image key is
                ' "profiles" and the selected image key comes from the string lookup.
                node = gTN.Nodes.Add(gTN.Name & "!" & prof.Name, prof.Name, "profiles", Compare.StringLookup.GetString(3475))
                ' Each profile node carries its Profile object in Tag.
                node.Tag = prof
            End If
        Next
    End Sub

End Class
End Namespace
