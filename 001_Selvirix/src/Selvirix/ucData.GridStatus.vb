' Keeps the data view's status bar, row counters and side panels in step with the FlexGrid.
' UpdateStatusBar checks the selected navigation-tree node and, for a value node, walks up its
' ancestors collecting their tree display filters. It merges these with active column filters, the
' _filterActive flag and the selected table's custom sort into a left-pane label and tooltip, and
' it counts visible and total rows for the right pane. The grid event handlers call it after
' filtering, mirror the current cell into the column combo, column list and row box, store the
' scroll position for recall, and change how Ctrl+C and Ctrl+X copy.
Namespace Selvirix
Partial Class ucData
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Mode picks what gets refreshed. Two mode keys rebuild the left label and recount visible
    ''' rows. Those two plus a third key refresh the right-pane counters, so the third key alone
    ''' shows the _visibleRowCount left by an earlier call. Nothing changes when no node is selected
    ''' or its tag type is not handled.
    ''' </summary>
    Public Sub UpdateStatusBar(Optional ByVal Mode As String = "All")
        Dim hasSort, hasColumnFilter, hasTreeFilter As Boolean
        Dim node As TreeNode
        Dim statusText As String
        Dim toolTipText As String = ""
        statusText = ""
        Dim filterColumns As String = ""
        hasTreeFilter = False
        hasColumnFilter = False
        hasSort = False
        If NavigationTree.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Dim col As C1.Win.C1FlexGrid.Column
        Dim row As C1.Win.C1FlexGrid.Row
        ' The type of the selected node's tag decides whether to go on. Value nodes gather filter
        ' text. The type matched by the third case goes on only when the tag's text equals one
        ' specific value. Any type not listed exits.
        Select Case NavigationTree.SelectedNode.Tag.GetType().FullName
            Case Compare.StringLookup.GetString(56113)
            Case Compare.StringLookup.GetString(56181)
                node = NavigationTree.SelectedNode
                toolTipText = CType(NavigationTree.SelectedNode.Tag, TALBETOR.CDataValue).TreeDisplayFilter
                ' The selected node's own filter is already in toolTipText, so this loop prepends
                ' each ancestor value node's filter until it reaches the stopping type. Example:
                ' stop node, then value A, then selected value B gives "A", separator, "B".
                Do While node.Tag.GetType().FullName <> Compare.StringLookup.GetString(56113)
                    node = node.Parent
                    If node.Tag.GetType().FullName = Compare.StringLookup.GetString(56181) Then
                        toolTipText = CType(node.Tag, TALBETOR.CDataValue).TreeDisplayFilter & Compare.StringLookup.GetString(2067) & toolTipText
                    End If
                Loop
                If toolTipText <> "" Then
                    toolTipText = FormResources.MainResources.GetString(Compare.StringLookup.GetString(57372)) & Compare.StringLookup.GetString(57013) & toolTipText & Compare.StringLookup.GetString(57393)
                    hasTreeFilter = True
                Else
                    ' With no filter text, only the heading is set and hasTreeFilter stays False.
                    ' The tooltip is still non-empty, so the status icon still appears.
                    toolTipText = FormResources.MainResources.GetString(Compare.StringLookup.GetString(57372)) & Compare.StringLookup.GetString(57013)
                End If
            Case Compare.StringLookup.GetString(55089)
                If CStr(NavigationTree.SelectedNode.Tag) <> Compare.StringLookup.GetString(55250) Then
                    Exit Sub
                End If
            Case Compare.StringLookup.GetString(56045)
            Case Else
                Exit Sub
        End Select

        Select Case Mode
            Case Compare.StringLookup.GetString(57398), Compare.StringLookup.GetString(57351)
                ' This is reset on each full rebuild and set again only by an active column filter
                ' or _filterActive.
                _excludeHiddenRows = False
                For Each col In DataGrid.Cols
                    If col.ActiveFilter IsNot Nothing AndAlso col.ActiveFilter.IsActive Then
                        ' A separator follows each caption. The Remove below drops the last two
                        ' characters after the final caption.
                        filterColumns = filterColumns & col.Caption & Compare.StringLookup.GetString(48675)
                    End If
                Next
                If filterColumns <> "" Then
                    toolTipText = toolTipText & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57405)) & Compare.StringLookup.GetString(57013) & filterColumns.Remove(filterColumns.Length - 2) & Compare.StringLookup.GetString(57393)
                    hasColumnFilter = True
                    _excludeHiddenRows = True
                End If
                If _filterActive Then
                    toolTipText = toolTipText & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57428)) & Compare.StringLookup.GetString(1967) & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57453)) & Compare.StringLookup.GetString(57393)
                    _excludeHiddenRows = True
                End If
                If _dataSettings.SelectedTable IsNot Nothing Then
                    If _dataSettings.SelectedTable.DisplayOrderByCustom <> "" Then
                        toolTipText = toolTipText & FormResources.MainResources.GetString(Compare.StringLookup.GetString(14972)) & Compare.StringLookup.GetString(57013) & _dataSettings.SelectedTable.DisplayOrderByCustom
                        hasSort = True
                    End If
                End If
                ' This strips the two-character separator left after the last tooltip section. The
                ' sort section adds none, so it is not affected.
                If toolTipText.EndsWith(Compare.StringLookup.GetString(57393)) Then
                    toolTipText = toolTipText.Remove(toolTipText.Length - 2)
                End If
                ' Starting at -1 leaves the visible header row out of the count. Example: a
                ' header, 10 visible data rows and the add-new row make 12 visible rows. That
                ' gives -1 + 12 = 11, and subtracting 1 for AllowAddNew gives 10.
                _visibleRowCount = -1
                For Each row In DataGrid.Rows
                    If row.Visible Then
                        _visibleRowCount = _visibleRowCount + 1
                    End If
                Next
                If DataGrid.AllowAddNew Then
                    _visibleRowCount = _visibleRowCount - 1
                End If
                ' Status sections always appear in this order: tree filter, column filter, custom
                ' filter, sort. Each section after the first is preceded by the separator.
                If hasTreeFilter Then
                    statusText = FormResources.MainResources.GetString(Compare.StringLookup.GetString(57372)) & Compare.StringLookup.GetString(1967) & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57453))
                End If
                If hasColumnFilter Then
                    If statusText <> "" Then
                        statusText &= Compare.StringLookup.GetString(57393)
                    End If
                    statusText = statusText & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57405)) & Compare.StringLookup.GetString(1967) & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57453))
                End If
                If _filterActive Then
                    If statusText <> "" Then
                        statusText &= Compare.StringLookup.GetString(57393)
                    End If
                    statusText = statusText & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57428)) & Compare.StringLookup.GetString(1967) & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57453))
                End If
                If hasSort Then
                    If statusText <> "" Then
                        statusText &= Compare.StringLookup.GetString(57393)
                    End If
                    statusText = statusText & FormResources.MainResources.GetString(Compare.StringLookup.GetString(14972)) & Compare.StringLookup.GetString(1967) & FormResources.MainResources.GetString(Compare.StringLookup.GetString(57453))
                End If
                With CType(StatusBar.LeftPaneItems(0), C1.Win.C1Ribbon.RibbonLabel)
                    .Text = statusText
                    .ToolTip = toolTipText
                    ' An empty tooltip only happens when no section applied and the node was not a
                    ' value node. In that case the icon is removed.
                    If toolTipText = "" Then
                        .SmallImage = Nothing
                    Else
                        .SmallImage = FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(10947))
                    End If
                End With
        End Select

        Select Case Mode
            Case Compare.StringLookup.GetString(57398), Compare.StringLookup.GetString(57462), Compare.StringLookup.GetString(57351)
                ' Zero visible rows clears the row-number box so it doesn't point at a row that is
                ' not shown.
                If _visibleRowCount = 0 Then
                    RowNumberBox.ValueIsNull = True
                End If
                With CType(StatusBar.RightPaneItems(Compare.StringLookup.GetString(54511)), C1.Win.C1Ribbon.RibbonLabel)
                    .Text = _visibleRowCount.ToString()
                    .ToolTip = FormResources.MainResources.GetString(Compare.StringLookup.GetString(57475)) & Compare.StringLookup.GetString(57013) & .Text
                End With
                With CType(StatusBar.RightPaneItems(Compare.StringLookup.GetString(54542)), C1.Win.C1Ribbon.RibbonLabel)
                    ' The total leaves out the header row and, when present, the add-new row.
                    ' Example: Rows.Count 12 with AllowAddNew shows 10.
                    If DataGrid.AllowAddNew Then
                        .Text = (DataGrid.Rows.Count - 2).ToString()
                    Else
                        .Text = (DataGrid.Rows.Count - 1).ToString()
                    End If
                    .ToolTip = FormResources.MainResources.GetString(Compare.StringLookup.GetString(57508)) & Compare.StringLookup.GetString(57013) & .Text
                End With
        End Select
    End Sub

    Private Sub OnGridAfterFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid.AfterFilter
        Try
            ' The flag is cleared before the full refresh, so the custom-filter section and the
            ' hidden-row exclusion it caused are dropped from the status bar.
            _filterActive = False
            With Me
                .UpdateStatusBar(Compare.StringLookup.GetString(57398))
            End With
        Catch ex As Exception
            ' On failure, the full exception is stored in AppGlobal.LastError and only its message
            ' is shown to the user.
            AppGlobal.LastError = Compare.StringLookup.GetString(57535) & ex.ToString()
            Dim result As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(57584)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub OnGridColumnResized(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DataGrid.AfterResizeColumn
        ' Column zero is skipped. Because And does not short-circuit, the panel name is looked up
        ' even when e.Col is 0.
        If e.Col > 0 And NavigationBar.Panels(NavigationBar.SelectedButtonIndex).Name = Compare.StringLookup.GetString(3539) Then
            RefreshColumnDetails(True)
        End If
    End Sub

    Private Sub OnGridSelectionChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles DataGrid.AfterRowColChange
        Dim i As Integer
        Try
            ' This guard lets callers move the grid cursor without running this sync.
            If _ignoreSelectionChange Then
                Exit Sub
            End If
            ' The flag stays True for the whole sync and is cleared in Finally, even when an
            ' exception is thrown.
            _isSyncingColumnCombo = True
            If DataGrid.Col > 0 Then
                If DataGrid.Cols(DataGrid.Col).Name <> "" Then
                    If DataGrid.Cols(DataGrid.Col).Visible Then
                        With CType(StatusBar.RightPaneItems(Compare.StringLookup.GetString(54439)), C1.Win.C1Ribbon.RibbonComboBox)
                            If .Items.Count > 0 Then
                                ' The combo item is looked up by the name of the column at ColSel,
                                ' while the visibility checks above use Col.
                                .SelectedItem = CType(.Items(DataGrid.Cols(DataGrid.ColSel).Name), C1.Win.C1Ribbon.RibbonButton)
                            End If
                        End With
                        RefreshColumnDetails(False)
                    End If
                    ' This is a linear search for the list entry whose text equals the current
                    ' column's name. If none matches, the selection is left unchanged.
                    For i = 0 To ColumnList.Items.Count - 1
                        If ColumnList.Items(i).ToString() = DataGrid.Cols(DataGrid.Col).Name Then
                            ColumnList.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If
            ' Row 0 is the header, so a data row updates the row box and row details. Anything
            ' else empties the row-detail grid.
            If DataGrid.Row > 0 Then
                With CType(StatusBar.RightPaneItems(Compare.StringLookup.GetString(54475)), C1.Win.C1Ribbon.RibbonNumericBox)
                    .Value = DataGrid.Row
                End With
                RefreshRowDetails(False)
            Else
                RowDataGrid.DataSource = Nothing
            End If
        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetString(57629) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(57678)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            _isSyncingColumnCombo = False
        End Try
    End Sub

    Private Sub OnGridLeftColSaved(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles DataGrid.AfterScroll
        Dim node As TreeNode
        Try
            ' The scroll position is saved only when the recall setting is on, a data column is
            ' current, and a tree node is selected.
            If (FormResources.ApplicatonSettings.Data.RecallColPos AndAlso DataGrid.Col > 0) And NavigationTree.SelectedNode IsNot Nothing Then
                node = NavigationTree.SelectedNode
                ' This walks up until it reaches a node of either stopping type. The selected node
                ' itself may already qualify.
                Do Until node.Tag.GetType().FullName = Compare.StringLookup.GetString(56113) Or node.Tag.GetType().FullName = Compare.StringLookup.GetString(55089)
                    node = node.Parent
                Loop
                If node.Tag.GetType().FullName = Compare.StringLookup.GetString(56113) Then
                    ' For this node type, LeftCol is kept on its CDataTable tag.
                    CType(node.Tag, TALBETOR.CDataTable).LeftCol = DataGrid.LeftCol
                ElseIf node.Tag.GetType().FullName = Compare.StringLookup.GetString(55089) Then
                    ' For the other type, LeftCol is kept only when the tag text matches. It is
                    ' stored under a fixed key in the bound DataTable's ExtendedProperties, added
                    ' on first use and overwritten later.
                    If CStr(node.Tag) = Compare.StringLookup.GetString(55250) Then
                        With CType(DataGrid.DataSource, DataTable)
                            If .ExtendedProperties.ContainsKey(Compare.StringLookup.GetString(57723)) Then
                                .ExtendedProperties(Compare.StringLookup.GetString(57723)) = DataGrid.LeftCol
                            Else
                                .ExtendedProperties.Add(Compare.StringLookup.GetString(57723), DataGrid.LeftCol)
                            End If
                        End With
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnDataGridEntered(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid.GotFocus
        ' This records that the data grid last had focus.
        _focusedControl = DataFocusControlEnum.Data
    End Sub

    Private Sub OnGridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DataGrid.KeyDown
        Try
            If e.Control Then
                Dim copyMode As C1.Win.C1FlexGrid.ClipboardCopyModeEnum
                Select Case e.KeyCode
                    Case Keys.C, Keys.X
                        ' The current copy mode is saved first so it can be restored after the
                        ' temporary change below.
                        copyMode = DataGrid.ClipboardCopyMode
                        ' A single cell is copied by the grid with ClipboardCopyMode set to None.
                        ' This works for both Ctrl+C and Ctrl+X, and the key press is then
                        ' suppressed.
                        If DataGrid.Selection.IsSingleCell Then
                            DataGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.None
                            DataGrid.Copy()
                            DataGrid.ClipboardCopyMode = copyMode
                            e.SuppressKeyPress = True
                        ElseIf e.KeyCode = Keys.C Then
                            Dim clipText As String = AppGlobal.GetClipRange(DataGrid, False)
                            Clipboard.SetText(clipText)
                            e.SuppressKeyPress = True
                        End If
                End Select
            End If
        Finally
        End Try
    End Sub
End Class
End Namespace
