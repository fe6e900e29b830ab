' Lists the calculated expressions stored for the selected data table in a tree view, and keeps
' the grid and the editing controls in step with it. LoadExpressions finds or creates the
' TableExpressions entry for the selected table. It then fills the tree with one checkable node
' per expression, and each node's Tag holds its Expression. Selecting a node sets the shared
' _currentExpression field, which ShowSelectedExpression and the check and label handlers read.
' Checking a node builds a DataColumn through CreateDataColumn before the check takes effect,
' while unchecking removes the grid column again. An active (checked) expression has its editors
' locked and cannot be renamed.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "DEFINITIONS =========================================================="

    '
    '************************************************************************
    'GLOBAL VARIABLES  -  CONTROL FIELDS

#End Region

#Region "VARIABLES ============================================================"

    '
    '************************************************************************
    'MODULE LEVEL VARIABLES

#End Region

#Region "LOCAL FUNCTIONS ======================================================"

    '************************************************************************
    'LOADS THE EXPRESSIONS OF THE SELECTED TABLE INTO THE TREE

    Private Sub LoadExpressions()
        Dim tn As TreeNode
        Dim expr As Expression

        Try
            ' Everything tied to the previously shown table is reset first, so a table with no
            ' saved expressions leaves no stale node, current expression or enabled editor behind.
            ExpressionTree.Nodes.Clear()
            _currentExpression = Nothing

            TypeComboBox.SelectedItem = Nothing
            ExpressionNameTextBox.Text = ""
            StatusTextBox2.Text = ""

            ExpressionNameTextBox.Enabled = False
            TypeComboBox.Enabled = False
            ExpressionToolStrip.Enabled = False

            '------------------------------------------------------------------
            'Expressions 

            _tableExpressions = New TableExpressions()

            '------------------------------------------------------------------
            'Get the Selected Data Table Type
            _tableType = _dataSettings.SelectedTable.DataTableType


            'Get the Selected Data Table Catalog Name
            _catalogName = _dataSettings.SelectedTable.CatalogName & ""

            'Get the Selected Data Table Schema Name
            _schemaName = _dataSettings.SelectedTable.SchemaName & ""

            'Get the selected Data Table Table Name
            _tableName = _dataSettings.SelectedTable.TableName & ""

            'Get the data table expressions for the current table selected
            _tableExpressions = _dataSettings.Expressions.Find(AddressOf MatchesTable) 'Find the data table related to that expression

            ' Find returns Nothing when no stored entry passes MatchesTable. A new entry is then
            ' built from the selected table's type, catalog, schema and table name and added to
            ' the settings, so the next load for the same table finds it instead of creating
            ' another.
            If _tableExpressions Is Nothing Then

                _tableExpressions = New TableExpressions()

                '------------------------------------------------------------------
                'Step 1: Set the Selected Data Table Type in the Data Table Expressions 
                _tableExpressions.DataTableType = _dataSettings.SelectedTable.DataTableType

                'Step 2: Set the Selected Catalog Name in the Data Table Expressions 
                _tableExpressions.Catalog = _dataSettings.SelectedTable.CatalogName & ""

                'Step 3: Set the Selected Schema Name in the Data Table Expressions
                _tableExpressions.Schema = _dataSettings.SelectedTable.SchemaName & ""

                'Step 4: Set the Selected Table Name in the Data Table Expressions 
                _tableExpressions.Table = _dataSettings.SelectedTable.TableName & ""

                'Step 5: Add the new Data Table and Expression object to the collection 
                _dataSettings.Expressions.Add(_tableExpressions)

            End If

            ' With no expressions, a single folder node is shown with checkboxes and label editing
            ' off. Its key and Tag are the cNodeExpression constant rather than an Expression.
            If _tableExpressions.Expressions.Count = 0 Then

                ExpressionTree.CheckBoxes = False
                ExpressionTree.ImageList = FormResources.ImageResources.imgTreeView
                ExpressionTree.ShowNodeToolTips = True
                ExpressionTree.ShowLines = False
                ExpressionTree.LabelEdit = False
                tn = ExpressionTree.Nodes.Add(cNodeExpression, FormResources.MainResources.GetString(cNodeExpression), "Folder", "Folder")
                tn.Tag = cNodeExpression
                StatusTextBox2.Text = FormResources.MainResources.GetString("MDLBOX00003") '"You must create a new expression by double clicking on this node to enable checkboxes"
            Else

                ' CheckBoxes and LabelEdit are switched back on explicitly because the empty-table
                ' branch turns them off and the tree keeps those settings between loads.
                ExpressionTree.CheckBoxes = True
                ExpressionTree.LabelEdit = True

                ' This sorts the expressions alphabetically
                '
                _tableExpressions.Expressions.Sort(AddressOf sortExpression)

                ' Each node is keyed and labelled by the expression name, and its Tag holds the
                ' Expression itself so every handler can reach it through e.Node.
                For Each expr In _tableExpressions.Expressions
                    tn = ExpressionTree.Nodes.Add(expr.Name, expr.Name, "Calculation", "Calculation")
                    tn.Tag = expr
                    ' Setting Checked raises BeforeCheck and AfterCheck, so loading an active
                    ' expression runs ValidateNodeCheck, which sets up its column in the grid.
                    ' AfterCheck then writes Active back from the node.
                    If expr.Active = True Then
                        tn.Checked = expr.Active
                    End If
                Next
                StatusTextBox2.Text = FormResources.MainResources.GetString("MDLBOX00022") '"Expression can be edited or added by right clicking on the Expression window"
            End If

        Catch ex As Exception
            ' LastError keeps the full exception text, while the message box shows only
            ' ex.Message.
            LastError = "Selvirix.ucData.RefreshExpressions: " & ex.ToString
            MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ERROR00005"), ex.Message, ""), Application.ProductName & ": " & FormResources.ErrorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    '
    '************************************************************************
    'SHOWS THE PROPERTIES OF THE SELECTED EXPRESSION

    Private Sub ShowSelectedExpression()

        ' ExpressionNameTextBox receives Specificaton, the formula, not Name; the name is changed
        ' only through the node label in ApplyExpressionLabel.
        If _currentExpression IsNot Nothing Then

            TypeComboBox.SelectedItem = _currentExpression.OleDBDataType

            ExpressionNameTextBox.Text = _currentExpression.Specificaton

            StatusTextBox2.Text = _currentExpression.Status

            ' An active expression is shown read-only, with its type, formula and toolstrip
            ' disabled until the node is unchecked.
            If _currentExpression.Active Then
                TypeComboBox.Enabled = False
                ExpressionNameTextBox.Enabled = False
                ExpressionToolStrip.Enabled = False
            Else
                TypeComboBox.Enabled = True
                ExpressionNameTextBox.Enabled = True
                ExpressionToolStrip.Enabled = True
            End If
        Else
            ' With no current expression the editors are cleared and disabled, and the status box
            ' shows the editing hint instead.
            TypeComboBox.SelectedItem = Nothing
            ExpressionNameTextBox.Text = ""
            StatusTextBox2.Text = FormResources.MainResources.GetString("MDLBOX00022") '"Expression can be edited or added by right clicking on the Expression window"
            TypeComboBox.Enabled = False
            ExpressionNameTextBox.Enabled = False
            ExpressionToolStrip.Enabled = False
        End If



    End Sub

    '
    '************************************************************************
    'HELPER FUNCTION: Returns False if the proposed name exists already, True if unique
    Private Function IsNameAvailable(ByVal proposedNodeLabel As String) As Boolean

        ' Both sides go through ToUpper, so the match ignores case: a proposal of "total" clashes
        ' with a grid column "Total" or an expression "TOTAL". Grid columns are checked first, so
        ' a name already used by a data column is refused even when no expression has it.
        For Each col As Column In DataGrid.Cols
            If col.Name.ToUpper = proposedNodeLabel.ToUpper Then
                Return False
            End If
        Next

        ' The expression being renamed is itself in this list, so renaming "Total" to "TOTAL" is
        ' refused as a duplicate.
        For Each expr As Expression In _tableExpressions.Expressions
            If expr.Name.ToUpper = proposedNodeLabel.ToUpper Then
                Return False
            End If
        Next

        Return True 'Node text is unique

    End Function

    '
    '************************************************************************
    'HELPER FUNCTION: Did the expression get Checked or Unchecked
    Private Sub ExpressionNodeChecked(sender As Object, e As TreeViewEventArgs) Handles ExpressionTree.AfterCheck
        ' While _isSavingLayout is set, check changes leave each Expression's Active flag
        ' untouched.
        Try

            ' Check changes are ignored while a layout is being saved.
            If _isSavingLayout Then Return

            Dim expr As Expression = DirectCast(e.Node.Tag, Expression)
            If expr IsNot Nothing Then
                ' Active follows the node's new check state. A check cancelled in
                ' ValidateNodeCheck never raises this event, so Active then keeps its old value.
                expr.Active = e.Node.Checked
                If _currentExpression Is Nothing = False Then
                    ' Editors are toggled only when the changed node is the one currently shown,
                    ' matched by name; checking another node leaves the displayed editors alone.
                    If expr.Name = _currentExpression.Name Then
                        If _currentExpression.Active Then
                            TypeComboBox.Enabled = False
                            ExpressionNameTextBox.Enabled = False
                            ExpressionToolStrip.Enabled = False
                        Else
                            TypeComboBox.Enabled = True
                            ExpressionNameTextBox.Enabled = True
                            ExpressionToolStrip.Enabled = True
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            LastError = "Selvirix.ucData._ctlTreeView_AfterCheck: " & ex.ToString
            Dim d As DialogResult

            d = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ERROR00011"), ex.Message, ""), Application.ProductName & ": " & FormResources.ErrorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    '
    '************************************************************************
    'HELPER FUNCTION: Checks if Active has been clicked
    Private Sub ValidateNodeCheck(sender As Object, e As TreeViewCancelEventArgs) Handles ExpressionTree.BeforeCheck
        ' dataCol is declared outside the Try so that the Finally block can dispose it when it
        ' never joined a DataTable.
        Dim dataCol As DataColumn = Nothing

        Try
            Dim bValue As Boolean = True
            Dim sMessage As String = ""

            ' A node whose Tag is not an Expression is never allowed to change its check state.
            Dim expr As Expression = DirectCast(e.Node.Tag, Expression)
            If expr Is Nothing Then
                e.Cancel = True
                Return
            End If
            ' During BeforeCheck, e.Node.Checked still holds the old state, so False here means
            ' the node is being checked and the expression's column must be set up.
            If e.Node.Checked = False Then
                dataCol = CreateDataColumn(sMessage, expr)


                ' A Nothing result cancels the check, so the node stays unchecked and Active is
                ' not changed; sMessage is appended to the message shown.
                If dataCol Is Nothing Then
                    Dim d As DialogResult

                    d = MessageBox.Show(FormResources.MainResources.GetString("MNUMSG09120") & ": " & sMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                Else
                    Try
                        'UPDATE THE DATASOURCE
                        '---------------------------------------------------------------
                        'Add Column to the data table
                        If DirectCast(DataGrid.DataSource, DataTable).Columns(expr.Name) Is Nothing Then
                            ' With no DataTable column of that name, the new DataColumn is added
                            ' and the bound grid shows it. Otherwise the existing column is
                            ' reused, and the unused dataCol is disposed in Finally if it has no
                            ' table.
                            DirectCast(DataGrid.DataSource, DataTable).Columns.Add(dataCol)
                        Else
                            ' For a Metadata table whose grid already has the column, nothing
                            ' further is added. In every other case a grid column is created by
                            ' hand and linked to the existing DataTable column.
                            If _tableExpressions.DataTableType = DataTableTypeEnum.Metadata And HasColumn(expr.Name) Then
                                bValue = False
                            End If

                            If bValue Then
                                ' Example of the type lookup below: an OleDBDataType of "Int32"
                                ' becomes "System.Int32", so the grid column gets the System.Int32
                                ' type.
                                Dim ColExpression As Column = Me.DataGrid.Cols.Add()

                                'Name the New Column
                                ColExpression.Name = expr.Name

                                ' Caption the New Column
                                ColExpression.Caption = expr.Name

                                'DataType the New Column
                                ColExpression.DataType = Type.[GetType]("System." & expr.OleDBDataType)

                                ' The existing DataTable column receives Specificaton as its
                                ' Expression, so its values are computed from the formula.
                                DirectCast(DataGrid.DataSource, DataTable).Columns(expr.Name).Expression = expr.Specificaton
                                ' Rebinding with AutoGenerateColumns off refreshes the grid from
                                ' the same DataTable without regenerating columns, so the
                                ' hand-added column is kept; the flag is then restored.
                                DataGrid.AutoGenerateColumns = False
                                DataGrid.DataSource = DirectCast(DataGrid.DataSource, DataTable)
                                DataGrid.AutoGenerateColumns = True
                            End If

                        End If

                        'Rebuild Column Menu
                        Me.ColsComboBox.Items.ClearAndDisposeItems()
                        ' The column menu is rebuilt after every add so that ColsComboBox lists
                        ' the new column.
                        PopulateRibbonColumns()

                        ' Only while the cNavPropertyLinks panel is selected does the cursor move
                        ' to the new column and its text and images align to the top.
                        If NavigationBar.Panels(NavigationBar.SelectedButtonIndex).Name = cNavPropertyLinks Then

                            'Adjust the data column position
                            DataGrid.Col = DataGrid.Cols(dataCol.ColumnName).Index

                            'Adjust the data column alignment
                            DataGrid.Cols(dataCol.ColumnName).TextAlign = TextAlignEnum.GeneralTop
                            DataGrid.Cols(dataCol.ColumnName).ImageAlign = ImageAlignEnum.CenterTop

                        End If
                    Catch ex As Exception
                        MessageBox.Show(FormResources.MainResources.GetString("MNUMSG09124") & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Any failure while wiring the column cancels the check, leaving the node
                        ' unchecked.
                        e.Cancel = True
                    End Try
                End If
                ' The checking path ends here; the code below runs only when a node is being
                ' unchecked.
                Return
            End If

            'Delete the expression column
            For Each dataCol In DirectCast(DataGrid.DataSource, DataTable).Columns

                ' Only the grid column is removed, and the DataTable column stays, so a later
                ' check finds it by name and takes the reuse branch above. The loop also reuses
                ' dataCol, which then points at a column already in the table, so Finally leaves
                ' it alone.
                If dataCol.ColumnName = expr.Name Then
                    Try
                        'Remove the column from the data grid
                        Me.DataGrid.Cols.Remove(expr.Name)

                        'Rebuild Column Menu
                        Me.ColsComboBox.Items.ClearAndDisposeItems()
                        PopulateRibbonColumns()

                        'Set Focus To Previous Column
                        Dim i As Integer
                        ' After removal, the combo selection moves to the column the grid cursor
                        ' now sits on, matched by name; at column 0 the selection is left as it
                        ' was.
                        If DataGrid.Col > 0 Then
                            'Find the new position for the column
                            For i = 0 To Me.ColsComboBox.Items.Count - 1
                                If Me.ColsComboBox.Items(i).Name = DataGrid.Cols(DataGrid.Col).Name Then
                                    'Set new column position
                                    Me.ColsComboBox.SelectedIndex = i
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        Dim d As DialogResult

                        d = MessageBox.Show(FormResources.MainResources.GetString("MNUMSG09121") & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    End Try
                    ' Only the first column with the expression's name is handled.
                    Exit For
                End If
            Next

        Catch ex As Exception
            LastError = "Selvirix.ucData._ctlTreeView_AfterCheck: " & ex.ToString
            Dim d As DialogResult

            d = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ERROR00011"), ex.Message, ""), Application.ProductName & ": " & FormResources.ErrorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Only a column that never joined a DataTable is disposed, because one added to the
            ' table is still in use there.
            If dataCol IsNot Nothing AndAlso dataCol.Table Is Nothing Then
                dataCol.Dispose()
                dataCol = Nothing
            End If
        End Try

    End Sub

    '
    '************************************************************************
    'HELPER FUNCTION: Change the label text
    Private Sub ExpressionLabelEditing(sender As Object, e As NodeLabelEditEventArgs) Handles ExpressionTree.BeforeLabelEdit
        Try

            Dim expr As Expression = DirectCast(e.Node.Tag, Expression)
            If expr Is Nothing Then Return
            ' Active expressions cannot be renamed, because their name is the column name used in
            ' the DataTable and grid, and the uncheck path finds that column by expr.Name.
            If expr.Active Then
                Dim d As DialogResult

                d = MessageBox.Show(FormResources.MainResources.GetString("MNUMSG09122"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.CancelEdit = True
            End If

        Catch ex As Exception
            LastError = "Selvirix.ucData.TreeView_BeforeLabelEdit: " & ex.ToString
            Dim d As DialogResult

            d = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ERROR01130"), ex.Message, ""), Application.ProductName & ": " & FormResources.ErrorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    '
    '************************************************************************
    'HELPER FUNCTION: Update the name of the current expression
    Private Sub ApplyExpressionLabel(sender As Object, e As NodeLabelEditEventArgs) Handles ExpressionTree.AfterLabelEdit
        ' A Nothing label means the edit ended without a change, so nothing is validated; an empty
        ' label is refused outright.
        If e.Label Is Nothing Then Return
        If e.Label = "" Then
            Dim d As DialogResult

            d = MessageBox.Show(FormResources.MainResources.GetString("MNUMSG09126"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.CancelEdit = True
        ElseIf Not IsNameAvailable(e.Label) Then
            Dim d As DialogResult

            d = MessageBox.Show(FormResources.MainResources.GetString("MNUMSG09127") & ": " & e.Label & FormResources.MainResources.GetString("MNUMSG09123"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.CancelEdit = True
        Else
            ' The new name is written to _currentExpression, the Expression set by the last
            ' AfterSelect, not read from e.Node.Tag; the node's key keeps the old name.
            _currentExpression.Name = e.Label

        End If
    End Sub

    '
    '************************************************************************
    'HELPER FUNCTION: Highlight the selected node
    Private Sub HighlightSelectedNode(sender As Object, e As CancelEventArgs) Handles ExpressionTree.Validating
        Try

            'Highlight the currently selected item
            If ExpressionTree.SelectedNode IsNot Nothing Then
                ' Validating runs when focus leaves the tree, so the selection stays visibly
                ' marked. _highlightedNode remembers it so that ExpressionSelected can restore its
                ' colours; any exception here is ignored.
                ExpressionTree.SelectedNode.BackColor = SystemColors.Highlight
                ExpressionTree.SelectedNode.ForeColor = SystemColors.HighlightText
                _highlightedNode = ExpressionTree.SelectedNode
            End If
        Catch ex As Exception
        End Try

    End Sub


    '
    '************************************************************************
    'HELPER FUNCTION: Select an expression node
    Private Sub ExpressionSelected(sender As Object, e As TreeViewEventArgs) Handles ExpressionTree.AfterSelect

        Try
            ' Selecting an untagged node clears the current expression and disables the editors.
            If e.Node.Tag Is Nothing Then
                _currentExpression = Nothing
                ShowSelectedExpression()
                Return
            End If

            ' The Tag's full type name is compared with cObjExpression, so only a tag with that
            ' name sets _currentExpression; any other tag keeps the previous one.
            Dim strNode As String = e.Node.Tag.GetType().FullName

            Select Case strNode
                Case cObjExpression
                    _currentExpression = DirectCast(e.Node.Tag, Expression)
                    ShowSelectedExpression()
            End Select

            'Reset the previously highlighted item
            If _highlightedNode Is Nothing = False Then

                ' The previously highlighted node is reset to the tree's own colours once a
                ' selection has been handled.
                _highlightedNode.BackColor = ExpressionTree.BackColor
                _highlightedNode.ForeColor = ExpressionTree.ForeColor
            End If

        Catch ex As Exception
            LastError = "Selvirix.ucData._ctlTreeView_AfterCheck: " & ex.ToString
            Dim d As DialogResult

            d = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ERROR00011"), ex.Message, ""), Application.ProductName & ": " & FormResources.ErrorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

#End Region


End Class
End Namespace
