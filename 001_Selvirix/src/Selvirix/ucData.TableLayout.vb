' Restores saved grid layouts for the selected table, removes stale or unwanted ones, and keeps
' the expression tree and the data-source status view in step. ApplyTableLayout and
' RemoveTableLayout copy the table's identity into four shared _layout fields and then call
' List.Find with MatchesSelectedTable, which compares every stored layout against those fields.
' RefreshGridFromLayout rebuilds a default layout for each grid column, applies it, and then
' refills the column list. AddExpression and RemoveExpression change _tableExpressions and
' ExpressionTree together. When the last expression is removed, the tree gets a placeholder node
' with a String Tag, which AddExpression later detects and clears.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ExpressionNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExpressionToolStrip As System.Windows.Forms.ToolStrip

#Region "Layout Methods"

    ''' <summary>
    ''' Stores the table's type, catalog, schema and name in the _layoutTableType,
    ''' _layoutCatalogName, _layoutSchemaName and _layoutTableName fields, because
    ''' MatchesSelectedTable is passed to List.Find and can only receive the layout. These fields
    ''' must be set before any Find call.
    ''' </summary>
    Private Sub ApplyTableLayout(ByRef oSourceTable As CDataTable)

        Try
            'Load Table Layout
            _layoutTableType = oSourceTable.DataTableType
            ' Appending "" turns a Nothing name into an empty string, so a table with no catalog
            ' matches a layout whose stored catalog is also Nothing or empty.
            _layoutCatalogName = oSourceTable.CatalogName & ""
            _layoutSchemaName = oSourceTable.SchemaName & ""
            _layoutTableName = oSourceTable.TableName & ""

            'Set the Grid Layout if there is any
            Dim oLayout As GridLayout = _dataSettings.Layouts.Find(AddressOf MatchesSelectedTable)
            ' If no layout is stored for this table, the grid keeps whatever settings it currently
            ' has.
            If oLayout Is Nothing = True Then Exit Sub

            ' A frozen count of -1 means the layout sets no value. Zero or above replaces the
            ' grid's current frozen count.
            If oLayout.FrozenCols > -1 Then DataGrid.Cols.Frozen = oLayout.FrozenCols
            If oLayout.FrozenRows > -1 Then DataGrid.Rows.Frozen = oLayout.FrozenRows

            Dim oColumn As C1.Win.C1FlexGrid.Column
            For Each asColumn As GridColumnLayout In oLayout.Columns
                ' Saved columns are found by name, so a column the grid no longer has is skipped
                ' instead of raising an error.
                oColumn = DataGrid.Cols.Item(asColumn.Name)
                If oColumn Is Nothing = True Then Continue For

                'Caption
                If asColumn.Caption Is Nothing = False Then
                    ' A Nothing or empty caption leaves the grid's existing caption in place. Font
                    ' and Format below follow the same rule.
                    If asColumn.Caption <> "" Then oColumn.Caption = asColumn.Caption
                End If

                'Visible
                oColumn.Visible = asColumn.Visible

                If asColumn.Font Is Nothing = False Then oColumn.Style.Font = asColumn.Font
                If asColumn.Format Is Nothing = False Then
                    If asColumn.Format <> "" Then oColumn.Format = asColumn.Format
                End If

                'DisplayIndex
                If asColumn.Index > -1 Then oColumn.Move(asColumn.Index)

                ' Any width of -1 or above is applied. RefreshGridFromLayout writes -1 as its
                ' reset width, so a layout saved with -1 gets the same width as after a reset.
                If asColumn.Width > -2 Then oColumn.Width = asColumn.Width
            Next

        Catch ex As Exception
            ' An exception stops the loop partway through. Columns that were already processed
            ' keep their new settings, the full details go to LastError, and only the message is
            ' shown.
            LastError = "Exception Information:" & vbCrLf & ex.ToString
            MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ReadClassError"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ErrorCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    ''' <summary>
    ''' Predicate for List.Find, which returns the first layout for which this is True. All four
    ''' values must match the _layout fields. For example, a layout with Catalog Nothing, Schema
    ''' "dbo" and Table "Orders" matches a selected table of the same type with catalog "", schema
    ''' "dbo" and table "Orders".
    ''' </summary>
    Private Function MatchesSelectedTable(ByVal oDLayout As GridLayout) As Boolean
        Dim dtType As DataTableTypeEnum = oDLayout.DataTableType
        Dim sCatalogName As String = oDLayout.Catalog & ""
        Dim sSchemaName As String = oDLayout.Schema & ""
        Dim sTableName As String = oDLayout.Table & ""

        ' Plain And evaluates all four comparisons. None of them has side effects, so the result
        ' is the same as with AndAlso.
        If dtType = _layoutTableType And sCatalogName = _layoutCatalogName And sSchemaName = _layoutSchemaName And sTableName = _layoutTableName Then Return True
        Return False

    End Function
    ''' <summary>
    ''' Removes layouts whose table is no longer listed in the Tables collection of _dataSet.
    ''' Parameter layouts are always removed. Layouts of any other type are kept.
    ''' </summary>
    Private Sub PruneLayouts()
        'Check that this is a table layout that belong to the current data source only
        If _dataSettings Is Nothing = True Then Exit Sub
        If _dataSettings.Layouts Is Nothing = True Then Exit Sub

        Dim sCurrentCatalog As String = ""
        Dim sCurrentSchema As String = ""
        Dim sCurrentTable As String = ""

        ' Rows of the "Tables" table are read as catalog, schema and table from columns 0, 1 and
        ' 2, with null cells read as "". OLE connections compare only schema and table. Every
        ' other connection type also compares the catalog.
        Select Case _dataSettings.DataSource.ConnectionType
            Case ConnectionTypeEnum.OLE
                'Store the Catalog, Schema and Table of the Layout Table
                For aiLayout As Integer = _dataSettings.Layouts.Count - 1 To 0 Step -1
                    If _dataSettings.Layouts(aiLayout).DataTableType = DataTableTypeEnum.Connection Then
                        sCurrentCatalog = _dataSettings.Layouts(aiLayout).Catalog
                        sCurrentSchema = _dataSettings.Layouts(aiLayout).Schema
                        sCurrentTable = _dataSettings.Layouts(aiLayout).Table

                        ' Count enumerates the query over every row of the "Tables" table for each
                        ' connection layout, so the cost grows with layouts times tables.
                        Dim oResultSet = From oRow As DataRow In _dataSet.Tables("Tables")
                                         Select SchemaName = If(oRow.IsNull(1), "", CStr(oRow.Item(1))), TableName = If(oRow.IsNull(2), "", CStr(oRow.Item(2)))
                                         Where SchemaName = sCurrentSchema And TableName = sCurrentTable

                        ' A connection layout survives only if at least one row has the same
                        ' schema and table name.
                        If oResultSet.Count = 0 Then _dataSettings.Layouts.Remove(_dataSettings.Layouts(aiLayout))
                    ElseIf _dataSettings.Layouts(aiLayout).DataTableType = DataTableTypeEnum.SQLEditor Then
                        ' SQLEditor layouts are dropped on every call, whatever table they name.
                        _dataSettings.Layouts.Remove(_dataSettings.Layouts(aiLayout))
                    End If
                Next

            Case Else

                ' Same backward walk as the OLE branch, except that here the catalog must match as
                ' well.
                For aiLayout As Integer = _dataSettings.Layouts.Count - 1 To 0 Step -1
                    If _dataSettings.Layouts(aiLayout).DataTableType = DataTableTypeEnum.Connection Then
                        sCurrentCatalog = _dataSettings.Layouts(aiLayout).Catalog
                        sCurrentSchema = _dataSettings.Layouts(aiLayout).Schema
                        sCurrentTable = _dataSettings.Layouts(aiLayout).Table

                        Dim oResultSet = From oRow As DataRow In _dataSet.Tables("Tables")
                                              Select CatalogName = If(oRow.IsNull(0), "", CStr(oRow.Item(0))), SchemaName = If(oRow.IsNull(1), "", CStr(oRow.Item(1))), TableName = If(oRow.IsNull(2), "", CStr(oRow.Item(2)))
                                              Where CatalogName = sCurrentCatalog And SchemaName = sCurrentSchema And TableName = sCurrentTable

                        ' With no row matching catalog, schema and table, the layout is removed.
                        If oResultSet.Count = 0 Then _dataSettings.Layouts.Remove(_dataSettings.Layouts(aiLayout))
                    ElseIf _dataSettings.Layouts(aiLayout).DataTableType = DataTableTypeEnum.SQLEditor Then
                        _dataSettings.Layouts.Remove(_dataSettings.Layouts(aiLayout))
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' Deletes the stored layout of the currently selected table after confirmation and resets the
    ''' grid. Answering No changes nothing.
    ''' </summary>
    Public Sub RemoveTableLayout()
        'Ask the user to confirm
        Dim oDiagResult As DialogResult = DialogResult.Ignore
        oDiagResult = MessageBox.Show(FormResources.MainResources.GetString("DeleteLayout"), FormResources.MainResources.GetString("DeleteLayoutCaption"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If oDiagResult = Windows.Forms.DialogResult.Yes Then
            ' If the settings, the selected table or the layout list is Nothing, no layout is
            ' removed, but the grid is still reset below.
            If _dataSettings Is Nothing = False AndAlso _dataSettings.SelectedTable Is Nothing = False AndAlso _dataSettings.Layouts Is Nothing = False Then
                'Remove the Table Layout if there is any
                _layoutTableType = _dataSettings.SelectedTable.DataTableType
                _layoutCatalogName = _dataSettings.SelectedTable.CatalogName & ""
                _layoutSchemaName = _dataSettings.SelectedTable.SchemaName & ""
                _layoutTableName = _dataSettings.SelectedTable.TableName & ""

                Dim oLayout As GridLayout = _dataSettings.Layouts.Find(AddressOf MatchesSelectedTable)
                If oLayout Is Nothing = False Then _dataSettings.Layouts.Remove(oLayout)
            End If

            Call RefreshGridFromLayout()
        End If

    End Sub
    ''' <summary>
    ''' After confirmation, empties the whole layout list, for every table, and resets the grid to
    ''' its defaults.
    ''' </summary>
    Public Sub RemoveAllLayouts()
        'Ask the user to confirm
        Dim oDiagResult As DialogResult = DialogResult.Ignore
        oDiagResult = MessageBox.Show(FormResources.MainResources.GetString("DeleteLayouts"), FormResources.MainResources.GetString("DeleteLayoutsCaption"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If oDiagResult = Windows.Forms.DialogResult.Yes Then
            If _dataSettings Is Nothing = False Then
                If _dataSettings.Layouts Is Nothing = False Then
                    _dataSettings.Layouts.Clear()
                End If
            End If

            Call RefreshGridFromLayout()
        End If
    End Sub

    ''' <summary>
    ''' Resets every column to default values: caption equal to its name, visible, no font, no
    ''' format, width -1, and position DataIndex + 1. Frozen rows and columns go back to 0. The
    ''' defaults are collected in a first pass and applied in a second, so the Move calls never run
    ''' while DataGrid.Cols is being enumerated.
    ''' </summary>
    Private Sub RefreshGridFromLayout()
        'Set to the original configuration of the DataGrid
        Dim asLayouts As New List(Of GridColumnLayout)
        ' The column list is cleared here and rebuilt by PopulateRibbonColumns at the end, so it
        ' shows the restored captions.
        ColsComboBox.Items.ClearAndDisposeItems()

        DataGrid.Cols.Frozen = 0
        DataGrid.Rows.Frozen = 0

        'Set the Column Definitions
        Dim oColumn As C1.Win.C1FlexGrid.Column
        For Each oColumn In DataGrid.Cols
            Dim asColumn As New TALBETOR.GridColumnLayout
            asColumn.Name = oColumn.Name
            asColumn.Caption = oColumn.Name
            asColumn.Visible = True
            ' For example, a column with DataIndex 2 is moved to position 3 in the second pass.
            asColumn.Index = oColumn.DataIndex + 1
            asColumn.Width = -1
            asColumn.Font = Nothing
            asColumn.Format = ""

            asLayouts.Add(asColumn)
        Next

        Dim asC1FColumn As GridColumnLayout
        For Each asC1FColumn In asLayouts
            oColumn = DataGrid.Cols.Item(asC1FColumn.Name)
            If oColumn Is Nothing = False Then
                oColumn.Caption = asC1FColumn.Caption
                ' The font is cleared only when the column has a Style object, so columns without
                ' one are left alone.
                If oColumn.Style Is Nothing = False Then oColumn.Style.Font = Nothing
                oColumn.Format = ""
                oColumn.Visible = asC1FColumn.Visible
                oColumn.Move(asC1FColumn.Index)
                oColumn.Width = asC1FColumn.Width
            End If
        Next

        Call PopulateRibbonColumns()

    End Sub
#End Region

#Region "Expressions"

    ''' <summary>
    ''' Handler for the data source being cleared. It drops ActiveSource and switches the view back
    ''' to data-source selection.
    ''' </summary>
    Private Sub OnDataSourceCleared(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ActiveSource = Nothing
            Call UpdateSourceView(False)

        Catch ex As Exception
            LastError = "Exception Information:" & vbCrLf & ex.ToString
            MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ReadClassError"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ErrorCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' True shows the background panel with the filters caption and an icon for the data source
    ''' type. False shows DataSourcesControl with the process icon and removes the background image.
    ''' </summary>
    Private Sub UpdateSourceView(ByVal bByCursor As Boolean)
        If bByCursor = True Then
            StatusLabel.Text = FormResources.MainResources.GetString("FiltersWindowCaption")
            BackgroundPanel.Visible = True
            DataSourcesControl.Visible = False

            If _dataSettings Is Nothing = False Then
                If _dataSettings.DataSource Is Nothing = False Then
                    Select Case _dataSettings.DataSource.DataSourceType
                        Case DataSourceTypeEnum.Access
                            DatabaseIconPictureBox.Image = My.Resources.database_A
                        Case DataSourceTypeEnum.Excel
                            DatabaseIconPictureBox.Image = My.Resources.database_X
                        Case DataSourceTypeEnum.MySQL
                            DatabaseIconPictureBox.Image = My.Resources.database_M
                        Case DataSourceTypeEnum.Oracle
                            DatabaseIconPictureBox.Image = My.Resources.database_O
                        Case DataSourceTypeEnum.SQLServer
                            DatabaseIconPictureBox.Image = My.Resources.database_S
                        Case DataSourceTypeEnum.Text
                            DatabaseIconPictureBox.Image = My.Resources.database_T
                        Case DataSourceTypeEnum.ConnectString
                            DatabaseIconPictureBox.Image = My.Resources.database_C
                        ' Any type not listed, and any missing settings or data source, falls back
                        ' to the database_accept icon.
                        Case Else
                            DatabaseIconPictureBox.Image = My.Resources.database_accept
                    End Select
                Else
                    DatabaseIconPictureBox.Image = My.Resources.database_accept
                End If
            Else
                DatabaseIconPictureBox.Image = My.Resources.database_accept
            End If
        Else
            DatabaseIconPictureBox.Image = My.Resources.database_process
            StatusLabel.Text = FormResources.MainResources.GetString("DataSourceWindowCaption")
            BackgroundPanel.Visible = False
            DataSourcesControl.Visible = True
            BackgroundPanel.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Names each new expression "Filter" plus the first free number that IsNameAvailable accepts.
    ''' The initial "Expression1" value is always overwritten by the loop. For example, if Filter1
    ''' and Filter2 are taken, the new one is Filter3. The loop ends only when IsNameAvailable
    ''' returns True.
    ''' </summary>
    Private Sub AddExpression(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim iCount As Integer = 1
            Dim newNode As TreeNode
            Dim sName As String = "Expression" & iCount.ToString
            Dim oExpression As Expression = New Expression
            ' A String Tag marks the placeholder node that RemoveExpression adds, so the tree is
            ' cleared before the first real expression is added. Nodes(0) must exist and carry a
            ' Tag for this test to run.
            If ExpressionTree.Nodes(0).Tag.GetType.FullName = "System.String" Then ExpressionTree.Nodes.Clear()
            ExpressionTree.CheckBoxes = True
            ExpressionTree.LabelEdit = True

            Do
                sName = "Filter" & iCount.ToString
                If IsNameAvailable(sName) = True Then Exit Do
                iCount += 1
            Loop

            oExpression.Name = sName
            oExpression.OleDBDataType = "String"
            oExpression.Active = False
            oExpression.Status = FormResources.MainResources.GetString("NewExpressionStatus")

            ' The expression is added to the collection first, then to the tree. Its Position
            ' records the node's index, which ties collection entries to tree order.
            _tableExpressions.Expressions.Add(oExpression)

            newNode = ExpressionTree.Nodes.Add(oExpression.Name, oExpression.Name, "filter_aqua", "filter_aqua")
            newNode.Checked = oExpression.Active
            oExpression.Position = newNode.Index
            newNode.Tag = oExpression

            ' Select the node and start the label editor.
            ExpressionTree.SelectedNode = newNode
            ' Starting the label editor right away lets the user rename the default name. The tree
            ' was switched to LabelEdit above for this.
            If ExpressionTree.SelectedNode.IsEditing = False Then
                ExpressionTree.SelectedNode.BeginEdit()
            End If

        Catch ex As Exception
            LastError = "Exception Information:" & vbCrLf & ex.ToString
            MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ReadClassError"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ErrorCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ClearExpressionName(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExpressionNameTextBox.Text = ""
    End Sub

    ''' <summary>
    ''' Removes the expression shown in the selected node. The object removed from the collection is
    ''' _currentExpression, so that field must be the one tagged on the selected node. A selected
    ''' node of another Tag type is left in place.
    ''' </summary>
    Private Sub RemoveExpression(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If ExpressionTree.SelectedNode Is Nothing = False Then
                If ExpressionTree.SelectedNode.Tag.GetType.FullName = cObjExpression Then
                    If ExpressionTree.SelectedNode.Checked Then ExpressionTree.SelectedNode.Checked = False
                    _tableExpressions.Expressions.Remove(_currentExpression)
                    ExpressionTree.SelectedNode.Remove()
                End If

                ' Once the last node is gone, the tree and editor controls are put back in their
                ' empty state. The placeholder gets the String Tag "NoExpressions", which
                ' AddExpression recognises, and the name, type and toolbar controls are disabled
                ' until a new expression is added.
                If ExpressionTree.Nodes.Count = 0 Then
                    'Set the Initial Configuration
                    _currentExpression = Nothing
                    _tableExpressions.Expressions.Clear()
                    ExpressionTree.Nodes.Clear()
                    ExpressionTree.CheckBoxes = False
                    ExpressionTree.ImageList = FormResources.ImageResources.imgTreeView
                    ExpressionTree.ShowNodeToolTips = True
                    ExpressionTree.ShowLines = False
                    ExpressionTree.LabelEdit = False

                    Dim nodeFilter As TreeNode
                    nodeFilter = ExpressionTree.Nodes.Add("NoExpressions", FormResources.MainResources.GetString("NoExpressions"), "filter_aqua", "filter_aqua")
                    nodeFilter.Tag = "NoExpressions"
                    TypeComboBox.SelectedItem = Nothing
                    ExpressionNameTextBox.Text = ""
                    StatusTextBox2.Text = FormResources.MainResources.GetString("NoExpression")
                    ExpressionNameTextBox.Enabled = False
                    TypeComboBox.Enabled = False
                    ExpressionToolStrip.Enabled = False
                End If
            End If

        Catch ex As Exception
            LastError = "Exception Information:" & vbCrLf & ex.ToString
            MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ReadClassError"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ErrorCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region

End Class
End Namespace
