' Event handlers and helpers for the expression list of the data control, where every expression
' is a node in ExpressionTree whose Tag holds a TALBETOR.Expression. The handlers clear, reset,
' rename, reorder and validate these nodes, and each one catches its own exceptions, records the
' full text in AppGlobal.LastError and shows a formatted error dialog. Reordering writes each
' moved node's new index back into the expression's Position, so the stored order follows the tree
' order. PruneMissingExpressions works on _dataSettings.Expressions instead, dropping saved
' expressions whose source table no longer appears in a table list held in _dataSet.
Option Explicit On
Imports Compare

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region " EXPRESSION MAPPING "

#End Region


    ''' <summary>
    ''' Asks for confirmation, then empties both the expression collection of the current table and
    ''' the tree, and leaves the tree holding one placeholder node with editing controls disabled;
    ''' nothing happens on No.
    ''' </summary>
    Private Sub ClearAllClick(sender As Object, e As EventArgs)
        Dim node As TreeNode
        Dim result As DialogResult
        Try
            result = DialogResult.Ignore
            result = MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(61874)), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = DialogResult.Yes Then
                ' Checked nodes are unchecked before the nodes are removed, so their checked state
                ' is cleared through the tree itself rather than dropped along with the nodes.
                For Each node In ExpressionTree.Nodes
                    If node.Checked Then
                        node.Checked = False
                    End If
                Next
                _tableExpressions.Expressions.Clear()
                ExpressionTree.Nodes.Clear()
                _currentExpression = Nothing
                ' The tree is switched to a plain display mode with no check boxes and no label
                ' editing, matching the single placeholder node added below.
                ExpressionTree.CheckBoxes = False
                ExpressionTree.ImageList = FormResources.ImageResources.imgTreeView
                ExpressionTree.ShowNodeToolTips = True
                ExpressionTree.ShowLines = False
                ExpressionTree.LabelEdit = False
                ' The tree is rebuilt with a single node whose Tag is a String, not an
                ' TALBETOR.Expression.
                node = ExpressionTree.Nodes.Add(StringLookup.GetString(37063), FormResources.MainResources.GetString(StringLookup.GetString(37063)), StringLookup.GetString(3713), StringLookup.GetString(3713))
                node.Tag = StringLookup.GetString(37063)
                ' With no current expression, the name box, type combo and tool strip are cleared
                ' or disabled so no edit can target a removed expression.
                TypeComboBox.SelectedItem = Nothing
                ExpressionNameTextBox.Text = ""
                StatusTextBox2.Text = FormResources.MainResources.GetString(StringLookup.GetString(53149))
                ExpressionNameTextBox.Enabled = False
                TypeComboBox.Enabled = False
                ExpressionToolStrip.Enabled = False
            End If
        Catch ex As Exception
            ' Every handler in this file follows this pattern: a lookup prefix plus the full
            ' exception text goes to LastError, while only ex.Message is shown to the user.
            AppGlobal.LastError = StringLookup.GetString(61935) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(61990)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ClearAllClick, this empties the saved expressions in _dataSettings and rebuilds the
    ''' tree through LoadExpressions instead of building the placeholder itself.
    ''' </summary>
    Private Sub ResetExpressionsClick(sender As Object, e As EventArgs)
        Dim node As TreeNode
        Dim result As DialogResult
        Try
            result = DialogResult.Ignore
            result = MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62041)), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = DialogResult.Yes Then
                For Each node In ExpressionTree.Nodes
                    If node.Checked Then
                        node.Checked = False
                    End If
                Next
                _dataSettings.Expressions.Clear()
                LoadExpressions()
            End If
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(62122) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(62181)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Starts in-place label editing of the selected node; with no selection it only shows a
    ''' message.
    ''' </summary>
    Private Sub RenameNodeClick(sender As Object, e As EventArgs)
        Try
            If ExpressionTree.SelectedNode IsNot Nothing Then
                ' Nodes whose Tag type name equals this looked-up name are refused, and MoveUp,
                ' MoveDown and Validate repeat the same check before touching the node.
                If ExpressionTree.SelectedNode.Tag.GetType().FullName = StringLookup.GetString(55089) Then
                    MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62236)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Return
                End If
                ' TreeNode.BeginEdit throws InvalidOperationException when the tree's LabelEdit is
                ' False, and the Catch below turns that into the error dialog.
                If Not ExpressionTree.SelectedNode.IsEditing Then
                    ExpressionTree.SelectedNode.BeginEdit()
                End If
                Return
            End If
            MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62281)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(62332) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(62379)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected node with its previous sibling; at the top of the list (no PrevNode) it
    ''' returns without change.
    ''' </summary>
    Private Sub MoveUpClick(sender As Object, e As EventArgs)
        Try
            If ExpressionTree.SelectedNode IsNot Nothing Then
                If ExpressionTree.SelectedNode.Tag.GetType().FullName = StringLookup.GetString(55089) Then
                    MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62422)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Return
                End If
                If ExpressionTree.SelectedNode.PrevNode IsNot Nothing Then
                    Dim node As TreeNode = ExpressionTree.SelectedNode
                    Dim nodeChecked As Boolean
                    Dim previousNode As TreeNode = ExpressionTree.SelectedNode.PrevNode
                    ' Both checked flags are saved and cleared before the move and set again after
                    ' the reinsert, so each node ends with the checked state it had before.
                    nodeChecked = node.Checked
                    Dim previousChecked As Boolean = previousNode.Checked
                    If node.Checked Then
                        node.Checked = False
                    End If
                    If previousNode.Checked Then
                        previousNode.Checked = False
                    End If
                    ' Example: with A at index 0 and B selected at 1, removing B leaves A at 0,
                    ' inserting B at A's index 0 pushes A to 1, so B.Position becomes 0 and
                    ' A.Position becomes 1.
                    ExpressionTree.SelectedNode.Remove()
                    ExpressionTree.Nodes.Insert(previousNode.Index, node)
                    ExpressionTree.SelectedNode = node
                    ' These casts rely on the Tag type check above, which keeps other node types
                    ' out of this branch.
                    CType(node.Tag, TALBETOR.Expression).Position = node.Index
                    CType(previousNode.Tag, TALBETOR.Expression).Position = previousNode.Index
                    If nodeChecked Then
                        node.Checked = True
                    End If
                    If previousChecked Then
                        previousNode.Checked = True
                    End If
                End If
                Return
            End If
            MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62422)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(62465) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(62508)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of MoveUpClick that swaps the selected node with its next sibling; at the bottom (no
    ''' NextNode) nothing moves.
    ''' </summary>
    Private Sub MoveDownClick(sender As Object, e As EventArgs)
        Try
            If ExpressionTree.SelectedNode IsNot Nothing Then
                If ExpressionTree.SelectedNode.Tag.GetType().FullName = StringLookup.GetString(55089) Then
                    MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62422)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Return
                End If
                If ExpressionTree.SelectedNode.NextNode IsNot Nothing Then
                    Dim node As TreeNode = ExpressionTree.SelectedNode
                    Dim nodeChecked As Boolean
                    Dim nextNode As TreeNode = ExpressionTree.SelectedNode.NextNode
                    nodeChecked = node.Checked
                    Dim nextChecked As Boolean = nextNode.Checked
                    If node.Checked Then
                        node.Checked = False
                    End If
                    If nextNode.Checked Then
                        nextNode.Checked = False
                    End If
                    ExpressionTree.SelectedNode.Remove()
                    ' After the selected node is removed, the next node's index has dropped by
                    ' one, so inserting at that index plus one puts the node just below it.
                    ' Example: A0, B1, C2 with A selected gives B0, A1, C2.
                    ExpressionTree.Nodes.Insert(nextNode.Index + 1, node)
                    ExpressionTree.SelectedNode = node
                    CType(node.Tag, TALBETOR.Expression).Position = node.Index
                    CType(nextNode.Tag, TALBETOR.Expression).Position = nextNode.Index
                    If nodeChecked Then
                        node.Checked = True
                    End If
                    If nextChecked Then
                        nextNode.Checked = True
                    End If
                End If
                Return
            End If
            MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62422)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(62465) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(62508)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Test-builds a data column from the current expression and records the outcome on
    ''' _currentExpression and in the status box.
    ''' </summary>
    Private Sub ValidateExpressionClick(sender As Object, e As EventArgs)
        Dim column As DataColumn
        Dim message As String = ""
        Try
            If ExpressionTree.SelectedNode IsNot Nothing Then
                If ExpressionTree.SelectedNode.Tag.GetType().FullName = StringLookup.GetString(55089) Then
                    MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62422)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Return
                End If
                ' A Nothing result means the build failed and message holds the reason, which is
                ' then shown and stored below.
                column = CreateDataColumn(message, Nothing)
                If column Is Nothing Then
                    MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62547)) & StringLookup.GetString(1967) & message, FormResources.MainResources.GetString(StringLookup.GetString(62596)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    ' On failure the same text becomes both ErrorMessage and Status; on success
                    ' ErrorMessage is emptied and Status gets a fixed looked-up text. The values
                    ' go to _currentExpression, not to the selected node's Tag.
                    _currentExpression.ErrorMessage = message
                    _currentExpression.Status = message
                    StatusTextBox2.Text = message
                Else
                    MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62655)), FormResources.MainResources.GetString(StringLookup.GetString(62698)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    _currentExpression.ErrorMessage = ""
                    _currentExpression.Status = FormResources.MainResources.GetString(StringLookup.GetString(62751))
                    StatusTextBox2.Text = FormResources.MainResources.GetString(StringLookup.GetString(62751))
                End If
                Return
            End If
            MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(62422)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(62790) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(62841)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the type, catalog, schema and table of the given expression set all equal the
    ''' control's current _tableType, _catalogName, _schemaName and _tableName.
    ''' </summary>
    Private Function MatchesTable(tableExpressions As TALBETOR.TableExpressions) As Boolean
        Dim tableType As TALBETOR.DataTableTypeEnum = tableExpressions.DataTableType
        ' Appending "" turns a Nothing field into an empty string, so a missing catalog compares
        ' equal to an empty _catalogName.
        Dim catalog As String = tableExpressions.Catalog & ""
        Dim schema As String = tableExpressions.Schema & ""
        Dim table As String = tableExpressions.Table & ""
        If tableType = _tableType And catalog = _catalogName And schema = _schemaName And table = _tableName Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Removes saved expressions whose table is gone: Connection expressions with no matching row
    ''' in the table list, and all SQLEditor expressions. Expressions of any other type are kept.
    ''' </summary>
    Private Sub PruneMissingExpressions()
        If _dataSettings IsNot Nothing Then
            If _dataSettings.Expressions IsNot Nothing Then
                Dim filter As New QualifiedTableFilter()
                filter._catalogNameFilter = ""
                filter._schemaNameFilter = ""
                filter._tableNameFilter = ""
                Dim index As Integer
                Dim schemaMatches As EnumerableRowCollection(Of SchemaTableKey(Of String, String, String))
                Dim qualifiedIndex As Integer
                Dim qualifiedMatches As EnumerableRowCollection(Of QualifiedTableKey(Of String, String, String, String))
                ' For Oracle connections the table list is matched on a three-part key (no
                ' catalog); for other connections on a four-part key.
                Dim connectionType As TALBETOR.ConnectionTypeEnum = _dataSettings.DataSource.ConnectionType
                If connectionType = TALBETOR.ConnectionTypeEnum.Oracle Then
                    ' The loop runs from the last index down to 0, so removing an item only shifts
                    ' items that have already been visited.
                    For index = _dataSettings.Expressions.Count - 1 To 0 Step -1
                        If _dataSettings.Expressions(index).DataTableType = TALBETOR.DataTableTypeEnum.Connection Then
                            ' The filter is reloaded from each expression before the query runs,
                            ' so every match uses that expression's own catalog, schema and table.
                            filter._catalogNameFilter = _dataSettings.Expressions(index).Catalog
                            filter._schemaNameFilter = _dataSettings.Expressions(index).Schema
                            filter._tableNameFilter = _dataSettings.Expressions(index).Table
                            ' Each row of the looked-up table in _dataSet is turned into a key and
                            ' tested with filter.MatchSchemaTableRecord. Count() runs the query
                            ' then, while the filter holds the current expression's values.
                            schemaMatches = _dataSet.Tables(StringLookup.GetString(2310)).AsEnumerable().Select(New Func(Of DataRow, SchemaTableKey(Of String, String, String))(AddressOf ToTableIdentityPlain)).Where(New Func(Of SchemaTableKey(Of String, String, String), Boolean)(AddressOf filter.MatchSchemaTableRecord))
                            If schemaMatches.Count() = 0 Then
                                _dataSettings.Expressions.Remove(_dataSettings.Expressions(index))
                            End If
                        ElseIf _dataSettings.Expressions(index).DataTableType = TALBETOR.DataTableTypeEnum.SQLEditor Then
                            ' SQLEditor expressions are dropped without any lookup in the table
                            ' list.
                            _dataSettings.Expressions.Remove(_dataSettings.Expressions(index))
                        End If
                    Next
                Else
                    ' Same backward walk as the Oracle branch, but keys are built by
                    ' ToQualifiedTableNameCopy and tested with MatchQualifiedTableRecord.
                    For qualifiedIndex = _dataSettings.Expressions.Count - 1 To 0 Step -1
                        If _dataSettings.Expressions(qualifiedIndex).DataTableType = TALBETOR.DataTableTypeEnum.Connection Then
                            filter._catalogNameFilter = _dataSettings.Expressions(qualifiedIndex).Catalog
                            filter._schemaNameFilter = _dataSettings.Expressions(qualifiedIndex).Schema
                            filter._tableNameFilter = _dataSettings.Expressions(qualifiedIndex).Table
                            qualifiedMatches = _dataSet.Tables(StringLookup.GetString(2310)).AsEnumerable().Select(New Func(Of DataRow, QualifiedTableKey(Of String, String, String, String))(AddressOf ToQualifiedTableNameCopy)).Where(New Func(Of QualifiedTableKey(Of String, String, String, String), Boolean)(AddressOf filter.MatchQualifiedTableRecord))
                            If qualifiedMatches.Count() = 0 Then
                                _dataSettings.Expressions.Remove(_dataSettings.Expressions(qualifiedIndex))
                            End If
                        ElseIf _dataSettings.Expressions(qualifiedIndex).DataTableType = TALBETOR.DataTableTypeEnum.SQLEditor Then
                            _dataSettings.Expressions.Remove(_dataSettings.Expressions(qualifiedIndex))
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key of a row of an Oracle table list (owner, table name, type), for the schema match in
    ''' PruneMissingExpressions.
    ''' </summary>
    Private Function ToTableIdentityPlain(ByVal row As DataRow) As SchemaTableKey(Of String, String, String)
        ' Arguments are taken from columns 0, 2 and 1 in that order; Convert.ToString returns an
        ' empty string for DBNull, so a null cell still yields a key.
        Return New SchemaTableKey(Of String, String, String)(Convert.ToString(row(0)), Convert.ToString(row(2)), Convert.ToString(row(1)))
    End Function

    ''' <summary>
    ''' Key of a row of a table list (catalog, schema, table name, type), for the qualified match in
    ''' PruneMissingExpressions.
    ''' </summary>
    Private Function ToQualifiedTableNameCopy(ByVal row As DataRow) As QualifiedTableKey(Of String, String, String, String)
        ' Arguments are taken from columns 0, 1, 3 and 2 in that order, with DBNull cells
        ' converted to empty strings.
        Return New QualifiedTableKey(Of String, String, String, String)(Convert.ToString(row(0)), Convert.ToString(row(1)), Convert.ToString(row(3)), Convert.ToString(row(2)))
    End Function
End Class
End Namespace
