' Builds the value level of the data navigation tree and reacts to clicks on that tree.
' OnNodeSelected branches on the runtime type of the selected node's Tag. Table and value nodes
' get column children and may start a data load, and a data source node rebuilds the tree. A
' column node gets one child per distinct value through LoadColumnValueNodes, and a string node
' applies the search filter. LoadColumnValueNodes reads value/count pairs, sorts them by the
' user's settings, may cap them at 100, and then recomputes the count of the blank or empty node
' from the column total. SetDataLoadManual fires a pending load-all action when manual loading is
' switched off.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Class Declarations"

#End Region
#Region "Datatree"

    ''' <summary>
    ''' Adds one child node per distinct value of the column held in tnode.Tag, showing its row
    ''' count in the form the settings choose. The Tag must not be Nothing, since its type is read
    ''' first; OnNodeSelected checks this before calling.
    ''' </summary>
    Private Sub LoadColumnValueNodes(ByRef tnode As TreeNode)
        Dim cnode As TreeNode = Nothing
        Dim acolumn As CDataColumn = Nothing
        Dim adatatable As CDataTable = Nothing
        Dim adNav As CDataValue = Nothing
        Dim astrDisplayValue As String = ""
        ' Sums the counts of the non-blank values that were added, so the blank node can later be
        ' given the rest of the column total.
        Dim rowcount As Integer = 0
        ' Controls how many values are shown: 0 means no values, 1 means stop after 100 nodes, and
        ' 2 means show all values.
        Dim doSetMaxRows As Integer = 2
        Dim TotValuesinDT As Integer = 0
        ' Holds the last node added whose value is blank or empty, so its count can be fixed after
        ' the loop.
        Dim cnodeemptyval As TreeNode = Nothing

        ' Only a column Tag is handled here; any other Tag type adds nothing.
        Select Case tnode.Tag.GetType.FullName
            Case GetType(CDataColumn).FullName
                acolumn = CType(tnode.Tag, CDataColumn)
                adatatable = acolumn.DataTable
                ' Populate the datavalues 
                DataUtils.GetTreeNavValueData(adatatable, acolumn, Nothing, _dataSettings.DataTreeDateOnly)

                ' Each row of ColValues gives the value as text in the first cell and its row
                ' count in the second cell.
                Dim aquery = From dr In acolumn.ColValues _
                        Select New With {.ColVal = dr.Item(0).ToString, .ColCount = CInt(dr.Item(1))}
                If _dataSettings.DataTreeValSortParam = DataTreeValSortParamEnum.Name And _dataSettings.DataTreeSortValues = SortDirectionEnum.Ascending Then    'Column,Ascending
                    aquery = aquery.OrderBy(Function(o) o.ColVal).ThenBy(Function(o) o.ColCount)
                ElseIf _dataSettings.DataTreeValSortParam = DataTreeValSortParamEnum.Name And _dataSettings.DataTreeSortValues = SortDirectionEnum.Descending Then    'Column,Descending
                    ' The later OrderByDescending becomes the main key. LINQ ordering is stable,
                    ' so values that tie keep the ascending count order set just before.
                    aquery = aquery.OrderBy(Function(o) o.ColVal).ThenBy(Function(o) o.ColCount)
                    aquery = aquery.OrderByDescending(Function(o) o.ColVal)
                ElseIf _dataSettings.DataTreeValSortParam = DataTreeValSortParamEnum.Count And _dataSettings.DataTreeSortValues = SortDirectionEnum.Ascending Then 'NumPerVal,Ascending
                    aquery = aquery.OrderBy(Function(o) o.ColCount).ThenBy(Function(o) o.ColVal)
                ElseIf _dataSettings.DataTreeValSortParam = DataTreeValSortParamEnum.Count And _dataSettings.DataTreeSortValues = SortDirectionEnum.Descending Then 'NumPerVal,Descending
                    ' As in the name case, the descending count becomes the main key, and ties
                    ' stay in ascending value order.
                    aquery = aquery.OrderBy(Function(o) o.ColCount).ThenBy(Function(o) o.ColVal)
                    aquery = aquery.OrderByDescending(Function(o) o.ColCount)
                Else
                    aquery = aquery.OrderBy(Function(o) o.ColVal)
                End If
                ' Each Count call runs the query again. An empty result skips the loop entirely,
                ' and 1000 values or fewer keep the default of showing all.
                If aquery.Count = 0 Then
                    doSetMaxRows = 0
                ElseIf aquery.Count > 1000 Then
                    ' No is the default button. Yes shows every value, and No limits the tree to
                    ' the first 100 in sort order.
                    If MessageBox.Show(FormResources.MainResources.GetString("msgTreeNodeCountOver1000") _
                                       & My.Resources.hdrMsgDot & aquery.Count.ToString & My.Resources.hdrMsgDot _
                                        & FormResources.MainResources.GetString("msgTreeNodeCountWarning") & vbNewLine _
                                        & vbNewLine & FormResources.MainResources.GetString("msgTreeNodeCountDoNotShowQuestion"), _
                                       FormResources.MainResources.GetString("msgTreeNodeCountHeader"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                       MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        doSetMaxRows = 2

                    Else
                        doSetMaxRows = 1
                    End If
                End If
                If doSetMaxRows > 0 Then
                    For Each o In aquery
                        adNav = New CDataValue
                        With adNav
                            .ValueCount = o.ColCount
                            ' This test compares references with String.Empty, while the next one
                            ' compares text. Only this branch sets IsNull and uses the blank
                            ' label. Neither branch adds to rowcount, because that count is
                            ' rebuilt after the loop.
                            If o.ColVal Is String.Empty Then   'Is blank
                                .ColValue = ""
                                .IsNull = True
                                astrDisplayValue = "(" + FormResources.MainResources.GetString("BlankBrackets") + ")"
                                .TreeDisplayFilter = acolumn.DisplayName + "=" + FormResources.MainResources.GetString("BlankBrackets")
                            ElseIf o.ColVal.ToString() = "" Then   'Is empty string
                                .ColValue = ""
                                astrDisplayValue = "(" + FormResources.MainResources.GetString("EmptyStr") + ")"
                                .TreeDisplayFilter = acolumn.DisplayName + "=" + FormResources.MainResources.GetString("EmptyStr")
                            ElseIf acolumn.IsDate And _dataSettings.DataTreeDateOnly = True Then
                                ' With the date-only setting the text is parsed and shown as a
                                ' short date. Text that DateTime.Parse cannot read throws, and
                                ' OnNodeSelected's Catch reports the error.
                                .ColValue = DateTime.Parse(o.ColVal.ToString()).ToShortDateString()
                                astrDisplayValue = .ColValue
                                .TreeDisplayFilter = acolumn.DisplayName + "=" + .ColValue
                                rowcount += .ValueCount
                            Else
                                .ColValue = o.ColVal.ToString()
                                astrDisplayValue = .ColValue
                                .TreeDisplayFilter = acolumn.DisplayName + "=" + .ColValue
                                rowcount += .ValueCount
                            End If

                            Select Case _dataSettings.TreeValueDisplayOption
                                Case TreeValueDisplayEnum.ValueOnly
                                    .DisplayValue = astrDisplayValue
                                Case TreeValueDisplayEnum.ValueWithCount
                                    ' For example, value "Ohio" with count 5 of a total of 20
                                    ' gives "Ohio" & LBL_COUNT & "5)". With the count-and-total
                                    ' option the same value gives "5/20)".
                                    .DisplayValue = astrDisplayValue & LBL_COUNT & .ValueCount & ")"

                                Case TreeValueDisplayEnum.ValueWithCountAndTotal
                                    .DisplayValue = astrDisplayValue & LBL_COUNT & .ValueCount & "/" & acolumn.TotalCount & ")"
                                Case TreeValueDisplayEnum.ValueWithPercentage
                                    ' A count of 5 out of 20 is 0.25, which FormatPercent writes
                                    ' with two decimals in the current culture, such as 25.00%. A
                                    ' TotalCount of zero divides by zero in Double.
                                    .DisplayValue = astrDisplayValue & LBL_COUNT & FormatPercent(CType(.ValueCount, Double) / CType(acolumn.TotalCount, Double), 2).ToString & ")"
                                Case Else
                                    ' Here the raw ColValue is used, so blank and empty values get
                                    ' no bracketed label.
                                    .DisplayValue = .ColValue
                            End Select

                            ' The ID serves as the node key, made from the column name and the
                            ' value, for example "State:Ohio".
                            .ID = acolumn.ColumnName + ":" + .ColValue
                            .DataColumn = acolumn

                            ' Each child node's Tag holds its CDataValue, so selecting the node
                            ' later takes the CDataValue branch in OnNodeSelected.
                            cnode = tnode.Nodes.Add(.ID, .DisplayValue, My.Resources.img16treeColData, My.Resources.img16treeColData)
                            cnode.Tag = adNav
                            cnode.ToolTipText = astrDisplayValue & LBL_COUNT & FormResources.MainResources.GetString("TreeValueCount") & ": " & .ValueCount & "/" & acolumn.TotalCount & ")"
                            If .ColValue = "" Then
                                cnodeemptyval = cnode
                            End If

                        End With
                        If doSetMaxRows = 1 Then
                            TotValuesinDT += 1
                            ' With the limit set, the loop stops after the 100th node.
                            If TotValuesinDT >= 100 Then
                                Exit For
                            End If
                        End If

                    Next
                    If cnodeemptyval IsNot Nothing Then
                        adNav = cnodeemptyval.Tag
                        If adNav.IsNull = True Then
                            astrDisplayValue = "(" + FormResources.MainResources.GetString("BlankBrackets") + ")"
                        Else
                            astrDisplayValue = "(" + FormResources.MainResources.GetString("EmptyStr") + ")"
                        End If
                        ' The blank node gets every row not counted for a non-blank value that was
                        ' added. For example, a total of 100 with 70 counted leaves 30. When the
                        ' loop stopped at 100 nodes, this remainder also includes the rows of the
                        ' values that were not shown.
                        adNav.ValueCount = acolumn.TotalCount - rowcount
                        Select Case _dataSettings.TreeValueDisplayOption
                            Case TreeValueDisplayEnum.ValueOnly
                                adNav.DisplayValue = astrDisplayValue
                            Case TreeValueDisplayEnum.ValueWithCount
                                adNav.DisplayValue = astrDisplayValue & LBL_COUNT & adNav.ValueCount & ")"
                            Case TreeValueDisplayEnum.ValueWithCountAndTotal
                                adNav.DisplayValue = astrDisplayValue & LBL_COUNT & adNav.ValueCount & "/" & acolumn.TotalCount & ")"
                            Case TreeValueDisplayEnum.ValueWithPercentage
                                adNav.DisplayValue = astrDisplayValue & LBL_COUNT & FormatPercent(CType(adNav.ValueCount, Double) / CType(acolumn.TotalCount, Double), 2).ToString & ")"
                            Case Else
                                ' This recomputes the text the same way as in the loop, now using
                                ' the adjusted count.
                                adNav.DisplayValue = adNav.ColValue
                        End Select
                        ' The node text is set directly because the node was already added with
                        ' the text from the loop.
                        cnodeemptyval.Text = adNav.DisplayValue
                        cnodeemptyval.ToolTipText = astrDisplayValue & LBL_COUNT & FormResources.MainResources.GetString("TreeValueCount") & ": " & adNav.ValueCount & "/" & acolumn.TotalCount & ")"
                    End If


                End If
        End Select

    End Sub

    '---------From TreeViewTrv Event Handler-------------------------


    Friend Sub OnNodeSelected(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Nothing is done when no node is selected or the node has no Tag. Every branch below
            ' relies on the Tag.
            If NavigationTree.SelectedNode Is Nothing Then
                Exit Sub
            ElseIf NavigationTree.SelectedNode.Tag Is Nothing Then
                Exit Sub
            End If
            If NavigationBar.SelectedButtonIndex <> 0 Then
                ' Selecting a tree node moves the navigation bar back to its first button.
                NavigationBar.SelectedButtonIndex = 0
            End If
            Select Case NavigationTree.SelectedNode.Tag.GetType.FullName
                'Select case handles actions as nodes in the datatree are clicked
                Case GetType(CDataTable).FullName     'Handles what to do when a datatable folder 
                    'is selected
                    Me.Cursor = Cursors.WaitCursor
                    ' With automatic loading the table's data starts loading. With manual loading
                    ' the view shows the load-all action instead.
                    If _dataSettings.DataLoadManual = False Then
                        StartNodeLoad(NavigationTree.SelectedNode)
                    Else
                        SwitchView(LBL_LOADALL)
                    End If

                    ' Column children are rebuilt on every selection, so earlier children are
                    ' cleared first.
                    NavigationTree.SelectedNode.Nodes.Clear()
                    PopulateColumnNodes(NavigationTree.SelectedNode)
                    If _dataSettings.DataTreeAutoExpandCols Then NavigationTree.SelectedNode.Expand()
                Case GetType(CDataSource).FullName
                    Me.Cursor = Cursors.WaitCursor
                    BuildSourceTree()

                Case GetType(CDataColumn).FullName     'Handles what to do when a column folder is selected
                    Me.Cursor = Cursors.WaitCursor
                    NavigationTree.SelectedNode.Nodes.Clear()
                    ' A new, empty ColValues table makes LoadColumnValueNodes fill the values
                    ' again rather than reuse the rows from an earlier selection.
                    DirectCast(NavigationTree.SelectedNode.Tag, CDataColumn).ColValues = New DataTable
                    LoadColumnValueNodes(NavigationTree.SelectedNode)
                    NavigationTree.SelectedNode.Expand()
                Case GetType(CDataValue).FullName
                    Me.Cursor = Cursors.WaitCursor
                    NavigationTree.SelectedNode.Nodes.Clear()
                    ' A value node gets column children of its own, so the tree can be drilled
                    ' down by value and then by column.
                    PopulateColumnNodes(NavigationTree.SelectedNode)
                    If _dataSettings.DataTreeAutoExpandCols Then NavigationTree.SelectedNode.Expand()
                    If _dataSettings.DataLoadManual = False Then
                        StartNodeLoad(NavigationTree.SelectedNode)
                    Else
                        SwitchView(LBL_LOADALL)
                    End If

                Case GetType(String).FullName
                    ' The filter is applied only when there is search text, the SQL text has not
                    ' been edited by hand, and the detail panel is showing; otherwise an
                    ' information message is shown.
                    If (Not (SearchBox.Text = "")) And _isSqlTextEdited = False And DetailPanel.Visible = True Then

                        btnApplyFilter_Click(Nothing, Nothing)
                    Else
                        Dim results = MessageBox.Show(FormResources.MainResources.GetString("MsgDataTreeInfo1"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If


                Case GetType(String).FullName
                Case Else
            End Select

        Catch ex As Exception
            ' The error is stored in AppGlobal.LastError with its stack trace and then shown in a
            ' message box.
            Me.Cursor = Cursors.Default

            AppGlobal.LastError = "Error in: TreeView1_AfterSelect" + vbCrLf + ex.ToString
            Dim results = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrorTrv3"), ex.Message, ""),
                  Application.ProductName + My.Resources.hdrMsgDot + FormResources.ErrorResources.GetString("msgBoxHdrClickOK"),
                  MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The cursor is reset whatever happens, because every branch above sets the wait
            ' cursor.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

   
    
#Region "DataSettings Routine"

    ''' <summary>
    ''' Switching to manual loading does nothing here. Switching to automatic loading runs the
    ''' load-all action at once when the action button is visible and waiting for it.
    ''' </summary>
    Public Sub SetDataLoadManual(ByVal DataLoadManual As Boolean)
        Try
            If DataLoadManual Then

            Else
                If (ActionButton.Visible = True) Then
                    ' If the Tag is not a String, DirectCast throws, and the Catch below reports
                    ' it.
                    If DirectCast(ActionButton.Tag, String) = LBL_LOADALL Then
                        Call OnActionButtonClick(Nothing, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception

            AppGlobal.LastError = "Error in:  " + vbCrLf + ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrorSDLM3"), ex.Message, ""),
                                         Application.ProductName + My.Resources.hdrMsgDot + FormResources.ErrorResources.GetString("msgBoxHdrClickOK"),
                                         MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub
#End Region
#End Region

End Class
End Namespace
