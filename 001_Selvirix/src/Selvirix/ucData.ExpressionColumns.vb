' Connects the expression editor, the clipboard and the table helpers of the data control, sharing
' _currentExpression, _focusedControl and _dataSettings. The type combo and name box write their
' values into the current expression and refresh its status text. CreateDataColumn turns an
' expression into a DataColumn whose Expression is the specification. Clipboard copying follows
' the focused control. A recursive search selects the tree node of the selected table.
' PrepareTableCopy changes expression columns into plain value columns and drops columns hidden in
' the grid.
Imports C1.Win.C1FlexGrid
Imports TALBETOR
Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    Private Sub OnDataTypeChanged(sender As Object, e As System.EventArgs) Handles TypeComboBox.SelectedIndexChanged
        Try
            ' The item text is later prefixed with "System." in CreateDataColumn, so it is used as
            ' a short framework type name such as Int32; with no item selected, ToString on
            ' Nothing throws and the catch shows the message.
            If Not _currentExpression Is Nothing Then _currentExpression.OleDBDataType = TypeComboBox.SelectedItem.ToString
        Catch ex As Exception
            AppGlobal.LastError = "ucData.cbDataType.GotFocus " & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("FailedLoadingData"), ex.Message, ""), Application.ProductName & Global.My.Resources.Resources.USSep & FormResources.ErrorResources.GetString("Caption_FormError"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub
    Private Sub OnSpecificationChanged(sender As Object, e As System.EventArgs) Handles ExpressionNameTextBox.TextChanged
        Try
            If Not _currentExpression Is Nothing Then
                _currentExpression.Specificaton = ExpressionNameTextBox.Text
                ' Status precedence is an empty name first, then any stored error message, and
                ' only then the valid-specification text.
                If ExpressionNameTextBox.Text = "" Then
                    _currentExpression.Status = FormResources.MainResources.GetString("MissingSpec")
                ElseIf _currentExpression.ErrorMessage <> "" Then
                    _currentExpression.Status = _currentExpression.ErrorMessage
                Else
                    _currentExpression.Status = FormResources.MainResources.GetString("ValidSpecification")
                End If
                StatusTextBox2.Text = _currentExpression.Status
            End If
        Catch Ex As Exception
            AppGlobal.LastError = "ucData.txtDataSpec.GotFocus " & Ex.ToString
            Dim res As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("FailedLoadingData"), Ex.Message, ""), Application.ProductName & Global.My.Resources.Resources.USSep & FormResources.ErrorResources.GetString("Caption_FormError"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub
    ''' <summary>
    ''' Exp, when given, takes priority over _currentExpression. Every failure path returns Nothing
    ''' with ErrorMessage set, and success clears ErrorMessage to "". The no-expression case stores
    ''' the literal key rather than resource text.
    ''' </summary>
    Private Function CreateDataColumn(ByRef ErrorMessage As String, Optional ByRef Exp As Expression = Nothing) As DataColumn
        Dim obCompute As Expression
        Try
            If Not Exp Is Nothing Then
                obCompute = Exp
            ElseIf Not _currentExpression Is Nothing Then
                obCompute = _currentExpression
            Else
                ErrorMessage = "MissingExpression"
                Return Nothing
            End If
            If obCompute.Specificaton = "" Then
                ErrorMessage = FormResources.MainResources.GetString("NoDataSpecification")
                Return Nothing
            End If
            If obCompute.OleDBDataType Is Nothing OrElse obCompute.OleDBDataType = "" Then
                ErrorMessage = FormResources.MainResources.GetString("NoDataTypeSelected")
                Return Nothing
            End If
            ' For example, an OleDBDataType of "Int32" resolves to System.Int32, while an unknown
            ' name makes Type.GetType return Nothing. The specification becomes the column
            ' Expression, so a malformed expression throws here and its message reaches
            ' ErrorMessage through the catch.
            Dim obDataColumn As New DataColumn(obCompute.Name, Type.GetType("System." & obCompute.OleDBDataType), obCompute.Specificaton)
            ErrorMessage = ""
            Return obDataColumn
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear scan of the main grid's columns, returning on the first name match.
    ''' </summary>
    Private Function HasColumn(ByVal ColName As String) As Boolean
        For Each obColumn As Column In DataGrid.Cols
            If obColumn.Name = ColName Then Return True
        Next
        Return False
    End Function
    Public Sub CopyDataToClipboard()
        ' With the tree focused, only the column tooltip text is copied, and the method returns
        ' even when nothing was copied so the grids are not used.
        If _focusedControl = DataFocusControlEnum.Tree Then
            ' The full type names are compared, so only nodes tagged exactly with CDataColumn are
            ' copied.
            If NavigationTree.SelectedNode IsNot Nothing AndAlso NavigationTree.SelectedNode.Tag IsNot Nothing AndAlso _
               NavigationTree.SelectedNode.Tag.GetType.FullName = GetType(CDataColumn).FullName Then Clipboard.SetText(BuildColumnTooltip(NavigationTree.SelectedNode))
            Return
        End If
        Dim obRange As String
        If _focusedControl = DataFocusControlEnum.RowData And _
           "rows" = NavigationBar.Panels(NavigationBar.SelectedButtonIndex).Name Then
            obRange = AppGlobal.GetClipRange(RowDataGrid, False)
            Clipboard.SetText(obRange)
        ElseIf DataGrid.Visible Then
            obRange = AppGlobal.GetClipRange(DataGrid, False)
            Clipboard.SetText(obRange)
        Else
            ' When neither grid applies, Ctrl+C is sent to whichever control is active.
            SendKeys.Send("^c")
        End If
    End Sub
    Private Sub FocusMainGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataGrid.Visible Then DataGrid.Focus()
    End Sub
    Private Sub FocusRowDataGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        If RowDataGrid.Visible Then RowDataGrid.Focus()
    End Sub
    ''' <summary>
    ''' Depth-first search of tn's subtree that stops at the first node whose text equals the
    ''' selected table's DisplayName. It returns False when no table is selected or nothing matches.
    ''' </summary>
    Private Function SelectTableNode(ByRef CDT As CDataTable, ByRef tn As TreeNode) As Boolean
        If _dataSettings.SelectedTable Is Nothing Then Return False
        Dim obNode As TreeNode
        For Each obNode In tn.Nodes
            If obNode.Text = _dataSettings.SelectedTable.DisplayName Then
                ' The flag is set only while SelectedNode is assigned from code.
                _ignoreSelectionChange = True
                NavigationTree.SelectedNode = obNode
                _ignoreSelectionChange = False
                ' The branch depends on the CDT argument, not on the found node: Connection
                ' re-reads the table from the node Tag, Metadata keeps the current selection, and
                ' any other type clears it.
                Select Case CDT.DataTableType
                    Case DataTableTypeEnum.Connection
                        _dataSettings.SelectedTable = CType(NavigationTree.SelectedNode.Tag, CDataTable)
                    Case DataTableTypeEnum.Metadata
                    Case Else
                        _dataSettings.SelectedTable = Nothing
                End Select
                Return True
            End If
            If obNode.Nodes.Count > 0 Then
                If SelectTableNode(CDT, obNode) = True Then Return True
            End If
        Next
        Return False
    End Function
    Private Sub PrepareTableCopy(ByRef dt As DataTable)
        'This code removes expressions in data tables 
        Dim ExpressColNames As New List(Of String)
        ' The copy is taken while expressions still apply, so it holds the computed values.
        Dim dCopy As DataTable = dt.Copy
        For Each dc As DataColumn In dt.Columns
            If dc.Expression <> "" Then
                dc.Expression = ""
                dc.ReadOnly = False
                ExpressColNames.Add(dc.ColumnName)
            End If
        Next
        ' Those values are written back row by row, matching by index, so each former expression
        ' column becomes an ordinary editable column with its last computed values.
        For intX As Integer = 0 To dt.Rows.Count - 1
            For Each colName As String In ExpressColNames
                dt.Rows(intX)(colName) = dCopy.Rows(intX)(colName)
            Next
        Next
        'Remove Hidden Columns
        For Each obColumn As Column In DataGrid.Cols
            ' Grid column names are used as table column names; a hidden grid column missing from
            ' dt makes Remove throw, and the exception is not caught here.
            If obColumn.Visible = False Then dt.Columns.Remove(obColumn.Name)
        Next
        dCopy.Dispose()
        dCopy = Nothing
    End Sub

End Class
End Namespace
