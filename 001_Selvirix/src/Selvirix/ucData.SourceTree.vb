' Fills the navigation tree for the current data source. It adds a root node for the source and an
' SQL editor node, then fetches the source's schema collections and adds renamed copies of its
' column and table lists. Next it adds a folder of metadata collections and a catalogue folder,
' whose layout depends on the connection and database type. Finally it reselects the previously
' selected table in the matching folder, or else selects the root. _ignoreSelectionChange is set
' around each programmatic selection, and the source view is then refreshed.
Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SearchBox As System.Windows.Forms.TextBox


    ''' <summary>
    ''' The tree is cleared only after a data source is confirmed, so with no source the old tree
    ''' stays. If the schema fetch returns Nothing, the tree holds just the root and editor nodes,
    ''' and no selection or view refresh happens.
    ''' </summary>
    Private Sub BuildSourceTree()
        If _dataSettings.DataSource Is Nothing Then Exit Sub
        Dim lData As Boolean = True
        NavigationTree.Nodes.Clear()

        'MAIN DATA BRANCH AND AUX NODE
        Dim ndData As TreeNode
        ' The root's key is "A1", but its Name is then overwritten with the source ID, so lookups
        ' by name must use the ID.
        ndData = NavigationTree.Nodes.Add(String.Concat("A", 1), _dataSettings.DataSource.DisplayName, "database", "database")
        ndData.Name = _dataSettings.DataSource.ID
        ndData.Tag = _dataSettings.DataSource
        Dim nodeAux As TreeNode = ndData.Nodes.Add("AUX", FormResources.MainResources.GetString("AUX"), "query", "database")
        nodeAux.Tag = _dataSettings.SQLEditor
        _dataSettings.SQLEditor.DataSource = _dataSettings.DataSource
        ' Each rebuild gives the editor fresh table data bound to the current source, replacing
        ' whatever it held before.
        _dataSettings.SQLEditor.TableData = New TALBETOR.CDataTable(TALBETOR.DataSettings.SQL, _dataSettings.DataSource)
        _dataSettings.SQLEditor.TableData.DataTableType = TALBETOR.DataTableTypeEnum.SQLEditor
        _dataSettings.SQLEditor.TableData.DisplayName = _dataSettings.DataSource.DisplayName
        _dataSettings.SQLEditor.UpdateLineFeeds()
        _dataSet = TALBETOR.DataUtils.GetBasicSchemaCollections(_dataSettings.DataSource)

        '[MINE/YOUR]
        If _dataSet IsNot Nothing Then
            ' LoadColumnSchemas reads the source's column list as "ColumnSchema", its catalogue and
            ' schema columns (the collection's first two) under the names held in these two fields;
            ' PruneMissingExpressions reads the table list under the name 2310.
            Dim columnSchema As DataTable = _dataSet.Tables(CSTDATACOLUMN_NAME).Copy()
            columnSchema.TableName = "ColumnSchema"
            columnSchema.Columns(0).ColumnName = _catalogColumn
            columnSchema.Columns(1).ColumnName = _columnKeyName
            ' Copy leaves the original collections in place under their own names, so both the
            ' original and the renamed tables exist side by side.
            _dataSet.Tables.Add(columnSchema)
            Dim tableList As DataTable = _dataSet.Tables("Tables").Copy()
            tableList.TableName = Compare.StringLookup.GetString(2310)
            _dataSet.Tables.Add(tableList)
            Dim dtSource As DataTable
            dtSource = TALBETOR.DataUtils.GetSchemaCollection("MetaDataCollections", _dataSettings.DataSource)
            nodeAux = ndData.Nodes.Add("MINE/YOUR", FormResources.MainResources.GetString("lblMineYour"), "folder", "database")
            nodeAux.Tag = "MINE/YOUR"
            ' Each collection becomes a child keyed "A" plus its name, with the name also used as
            ' the image key. lData is reset per row, so the skip applies only to that row. For a
            ' Text or XML source, the "Schema" and "Collection" rows are left out.
            For Each lRow As DataRow In dtSource.Rows
                lData = True
                Select Case lRow.Item(0).ToString
                    Case "Schema", "Collection"
                        Select Case ActiveSource.DataSourceType
                            Case TALBETOR.DataSourceTypeEnum.Text, TALBETOR.DataSourceTypeEnum.XML : lData = False
                        End Select
                End Select
                If lData Then
                    Dim lNode As TreeNode = nodeAux.Nodes.Add(String.Concat("A", lRow.Item(0).ToString), lRow.Item(0).ToString, lRow.Item(0).ToString, "database")
                    lNode.Tag = "Text"
                End If
            Next

            '[CATALOGUE]
            nodeAux = ndData.Nodes.Add("CATALOGUE", FormResources.MainResources.GetString("CATALOGUE"), "folder", "database")
            nodeAux.Tag = "CATALOGUE"
            dtSource = _dataSet.Tables("Tables")
            If dtSource IsNot Nothing Then
                ' SQL Server, whether direct or through ODBC, gets the union schema tree, and OLE
                ' gets the schema tree. Everything else gets the catalog tree; for example, ODBC
                ' to a non-SQL Server database falls to BuildCatalogTree.
                Select Case _dataSettings.DataSource.ConnectionType
                    Case TALBETOR.ConnectionTypeEnum.SQLServer : BuildUnionSchemaTree(dtSource, nodeAux)
                    Case TALBETOR.ConnectionTypeEnum.OLE : BuildSchemaTree(dtSource, nodeAux)
                    Case TALBETOR.ConnectionTypeEnum.ODBC
                        Select Case _dataSettings.DataSource.DatabaseType
                            Case TALBETOR.DatabaseTypeEnum.SQLServer : BuildUnionSchemaTree(dtSource, nodeAux)
                            Case Else : BuildCatalogTree(dtSource, nodeAux)
                        End Select
                    Case Else : BuildCatalogTree(dtSource, nodeAux)
                End Select
            Else
                ' Without a "Tables" collection, the catalogue holds a single error node tagged
                ' with the source ID.
                Dim lNode As TreeNode = nodeAux.Nodes.Add(_dataSettings.DataSource.ID, FormResources.MainResources.GetString("err003"), "error", "database")
                lNode.Tag = _dataSettings.DataSource.ID
            End If
            dtSource = Nothing
            ' An invalid source still gets its full tree; only the root's image is switched to the
            ' error icon.
            If _dataSettings.DataSource.Valid = False Then
                ndData.ImageKey = "error"
            End If
            ndData.Expand()
            nodeAux.Expand()
            ' The root is selected when restoring is off or there is nothing to restore. The
            ' selection is cleared only in the first case.
            If _restoreSelectedTable = False Or _dataSettings.SelectedTable Is Nothing Then
                _ignoreSelectionChange = True
                NavigationTree.SelectedNode = ndData
                NavigationBar.SelectedButtonIndex = 0
                If _restoreSelectedTable = False Then _dataSettings.SelectedTable = Nothing
                _ignoreSelectionChange = False
            Else
                'Validate valid node
                Dim lValid As Boolean = False
                ' nodeAux serves as the loop variable here, so after this block it no longer
                ' points to the catalogue folder.
                Select Case _dataSettings.SelectedTable.DataTableType
                    Case TALBETOR.DataTableTypeEnum.Metadata
                        For Each nodeAux In ndData.Nodes
                            If nodeAux.Name = "MINE/YOUR" Then
                                lValid = SelectTableNode(_dataSettings.SelectedTable, nodeAux)
                                Exit For
                            End If
                        Next
                    Case TALBETOR.DataTableTypeEnum.Connection
                        For Each nodeAux In ndData.Nodes
                            If nodeAux.Name = "CATALOGUE" Then
                                lValid = SelectTableNode(_dataSettings.SelectedTable, nodeAux)
                                Exit For
                            End If
                        Next
                    Case TALBETOR.DataTableTypeEnum.SQLEditor
                        For Each nodeAux In ndData.Nodes
                            If nodeAux.Name = "AUX" Then
                                DirectCast(nodeAux.Tag, TALBETOR.CSQLEditor).TableData = _dataSettings.SelectedTable
                                NavigationTree.SelectedNode = nodeAux
                                SearchBox.Text = _dataSettings.SelectedTable.SelectDefault
                                NBChangeQueryButton(Nothing, Nothing)
                                lValid = True
                                Exit For
                            End If
                        Next
                    Case Else
                        lValid = False
                End Select
                ' A table type with no matching folder, or a node SelectTableNode fails to find,
                ' falls back to the root and drops the saved selection.
                If lValid = False Then
                    _dataSettings.SelectedTable = Nothing
                    _ignoreSelectionChange = True
                    NavigationTree.SelectedNode = ndData
                    NavigationBar.SelectedButtonIndex = 0
                    _ignoreSelectionChange = False
                End If
            End If
            UpdateSourceView(True)
        End If
    End Sub

    ''' <summary>
    ''' Shows the SQL editor view for the query node, with the query already in the editor box.
    ''' </summary>
    Private Sub NBChangeQueryButton(ByVal sender As Object, ByVal e As System.EventArgs)
        SwitchView("WK_DataEditor")
    End Sub

End Class
End Namespace
