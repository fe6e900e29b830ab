' Shows the comparison result behind the tree node the user selects. The view is either a chart
' (for the Columns category) or a read-only grid bound to one of the `_compareResults` tables. The
' selected node's `CCompareNodeResults` tag supplies a category and optional filter and sort
' clauses. The first Select binds a new `DataView` and applies general grid formatting. The second
' Select picks which control is visible and sets captions, hidden columns and draw mode for that
' category. The third hides key columns according to the `_showDataKeysColumn` and
' `_showKeyIssueColumns` flags. Shared fields tell the grid's painting code whether to colour
' cells, and `_compareResults` must already be loaded before a node is selected.
#Region " Imports "

Imports C1.Win.C1FlexGrid

#End Region

Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

#Region " Events "

    ''' <summary>
    ''' Runs after each tree selection change and rebuilds the whole display from the node's tag.
    ''' The order matters: the grid is bound first, then captioned and hidden per category, and only
    ''' then trimmed by the visibility flags. Captions and column indexes therefore always refer to
    ''' the newly bound table. Any exception in any step is caught at the end, so a failure leaves
    ''' the display partly updated rather than reaching the tree.
    ''' </summary>
    Private Sub OnResultNodeSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ResultTree.AfterSelect


        'Display data based on the node type selected ...
        Try


            ' A fresh view is created on every selection, so filters and sorts from an earlier
            ' node never carry over. For categories the first Select does not list, it is bound
            ' without a table.
            Dim dv As New DataView

            ' A node without a tag, such as a plain grouping node, clears the display. This
            ' happens before `_skipResultColouring` is touched, so that field keeps the value from
            ' the last real selection.
            If e.Node.Tag Is Nothing Then
                ResultChart.Visible = False
                ResultGrid.Visible = False
                Return
            ElseIf TypeOf e.Node.Tag Is TALBETOR.CCompareNodeResults = False Then
                Return
            End If

            Dim cnode As TALBETOR.CCompareNodeResults

            ' The cast cannot fail here because the TypeOf test above has already rejected every
            ' other tag type.
            cnode = CType(e.Node.Tag, TALBETOR.CCompareNodeResults)

            ' Result colouring is skipped by default and switched on only for categories bound to
            ' the Results table. Columns, Summary, the two source totals and unlisted categories
            ' therefore leave it skipped.
            _skipResultColouring = True

            ' Columns skips binding completely. The grid keeps its previous data source and is
            ' only hidden further down.
            If cnode.ResultCategory <> CATEGORY_COLUMNS Then

                ' All view settings are made before the view is handed to the grid, so the grid
                ' binds to the already filtered and sorted rows.
                With dv

                    ' Categories not listed here, Folder among them, leave the view without a
                    ' table. Both controls are then hidden in the second Select below.
                    Select Case cnode.ResultCategory
                        ' Summary, Source1Total and Source2Total bind whole tables with no filter
                        ' or sort, and they leave result colouring skipped.
                        Case CATEGORY_SUMMARY : .Table = _compareResults.Summary
                        Case CATEGORY_SOURCE1_TOTAL : .Table = _compareResults.DataTable1
                        Case CATEGORY_SOURCE2_TOTAL : .Table = _compareResults.DataTable2
                        Case CATEGORY_EQUAL, _
                            CATEGORY_EQUAL_COUNTED, _
                            CATEGORY_SOURCE1_ONLY, _
                            CATEGORY_SOURCE2_ONLY, _
                            CATEGORY_UNEQUAL, _
                            CATEGORY_ERRORS_ALL, _
                            CATEGORY_BOTH_DUPLICATE_KEYS, _
                            CATEGORY_BOTH_MISSING_KEYS, _
                            CATEGORY_SOURCE1_DUPLICATE_KEYS, _
                            CATEGORY_SOURCE1_MISSING_KEYS, _
                            CATEGORY_SOURCE1_ONE_TO_MANY, _
                            CATEGORY_SOURCE2_DUPLICATE_KEYS, _
                            CATEGORY_SOURCE2_MISSING_KEYS, _
                            CATEGORY_SOURCE2_ONE_TO_MANY
                            ' Every listed result category shares the one Results table and
                            ' differs only by the node's filter and sort clauses, so one branch
                            ' serves all fourteen.
                            .Table = _compareResults.Results

                            ' In Visual Basic a Nothing string compares equal to `String.Empty`,
                            ' so a missing clause is treated the same as an empty one and no
                            ' filter is set.
                            If cnode.WhereClause <> String.Empty Then
                                .RowFilter = cnode.WhereClause
                                ' `CurrentRows` shows the current version of unchanged, added and
                                ' modified rows and leaves deleted rows out. It is set only
                                ' together with a row filter.
                                .RowStateFilter = DataViewRowState.CurrentRows
                            End If

                            If cnode.OrderByClause <> String.Empty Then
                                ' The order-by text is used as a `DataView` sort expression, for
                                ' example a column name followed by ASC or DESC, so it must name
                                ' columns of the Results table.
                                .Sort = cnode.OrderByClause
                            End If

                            ' Only this branch re-enables colouring, which pairs with the
                            ' OwnerDraw mode the second Select sets for the same categories.
                            _skipResultColouring = False

                    End Select

                    ' The three Allow flags make every bound view read-only through the grid,
                    ' whichever table it wraps.
                    .AllowDelete = False
                    .AllowEdit = False
                    .AllowNew = False

                End With

                With ResultGrid

                    ' Binding replaces the grid's columns with those of the view. Every column
                    ' index used below refers to this new layout, with column 0 as the grid's
                    ' fixed column.
                    .DataSource = dv

                    ' The count check guards `Cols(0)`, which is only indexed when the binding
                    ' produced at least one column.
                    If .Cols.Count > 0 Then
                        .Cols(0).AllowResizing = False
                    End If

                    'Resize for grid
                    If _autoSizeColumnsOnLoad Then
                        ' `AutoSizeCols` measures every column's content, which can be slow on
                        ' large tables. Without it, only the fixed column 0 is sized, and only
                        ' when row numbers are shown in it.
                        .AutoSizeCols()
                    ElseIf _showRowNumber Then
                        'Set up columns.
                        .AutoSizeCol(0)
                    End If

                    'Word wrapping
                    If _tableWordWrap Then SetTableWordWrap(_tableWordWrap)

                    ' Top alignment for text and images keeps cells in one row lined up when word
                    ' wrap makes some cells taller than others.
                    For Each col As Column In .Cols
                        col.TextAlign = TextAlignEnum.GeneralTop
                        col.ImageAlign = ImageAlignEnum.CenterTop
                    Next col

                End With

            End If

            ' The category is stored here and stored again with `CStr` after the second Select, so
            ' other members that read `_compareDirectionText` see the category of the node last
            ' shown.
            _compareDirectionText = cnode.ResultCategory

            ' Each case hides the control it does not use, sets the captions for the bound table
            ' and sets the draw mode. The Results-backed cases differ only in which of
            ' `CompareResultsCol` and `SourceCol` stay visible and which captions they set.
            Select Case cnode.ResultCategory

                ' Columns has no grid binding from the first Select. The chart takes its header
                ' from the node's display text and is then reset before it gains focus.
                Case CATEGORY_COLUMNS
                    With ResultChart

                        .Visible = True
                        ResultGrid.Visible = False

                        .Header.Text = e.Node.Text

                        ResetChart()

                        ResultChart.Focus()

                    End With

                ' Summary is the only grid case that does not index columns through
                ' `_compareResults`.
                Case CATEGORY_SUMMARY

                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        ' Summary binds the Summary table, so its columns are addressed by fixed
                        ' position and not by the _compareResults indexes. Cols(1) and Cols(2) are
                        ' the first two Summary columns as long as the grid keeps a single fixed
                        ' column at index 0.
                        .Cols(1).Caption = _formResources.MainResources.GetString("msg_Hdr_ComparisonResults")
                        ' The width is fixed rather than autosized, so it overrides any width
                        ' `AutoSizeCols` gave this column.
                        .Cols(1).Width = 120
                        .Cols(2).Caption = _formResources.MainResources.GetString("msg_Hdr_StagingTable")
                        ' The format shows thousands separators and puts negatives in brackets.
                        ' For example, 1234 shows as "1,234" and -1234 as "(1,234)".
                        .Cols(2).Format = "#,##0;(#,##0)"
                        ' When _showRowNumber is True, DrawMode is not touched, so it keeps
                        ' whatever the previous selection set, which may be OwnerDraw.
                        If _showRowNumber = False Then .DrawMode = DrawModeEnum.Normal
                        ' Moving focus from the tree to the grid means keyboard input goes to the
                        ' grid after each selection. Every grid case ends the same way.
                        .Focus()
                    End With

                ' Equal is the only Results category that captions `CompareResultsCol` and leaves
                ' it and `SourceCol` unhidden, so the comparison outcome and source of each row
                ' remain visible.
                Case CATEGORY_EQUAL
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        ' These indexes come from `_compareResults` and must match the Results
                        ' table's column order as bound into the grid.
                        .Cols(_compareResults.CompareResultsCol).Caption = _formResources.MainResources.GetString("msg_Hdr_ComparisonResults")
                        .Cols(_compareResults.SourceCol).Caption = _formResources.MainResources.GetString("msg_Hdr_StagingField")
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        ' OwnerDraw makes the grid raise OwnerDrawCell for every cell it paints.
                        ' Every Results-backed category switches it on, while Summary and the two
                        ' source totals switch back to Normal.
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                ' EqualCounted, Source1Only, Source2Only and the duplicate, missing and
                ' one-to-many key cases all use one layout. They caption the four key columns and
                ' hide both the comparison result and source columns.
                Case CATEGORY_EQUAL_COUNTED
                    With ResultChart
                        .Visible = False
                    End With

                    ResultGrid.Visible = True

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                ' Rows present in only one source need no source column, so it is hidden like the
                ' comparison result column.
                Case CATEGORY_SOURCE1_ONLY
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_SOURCE2_ONLY
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                ' Unequal keeps the source column visible and captions it as the staging field, so
                ' each differing row shows which side it came from. The comparison result column
                ' is hidden.
                Case CATEGORY_UNEQUAL
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.SourceCol).Caption = _formResources.MainResources.GetString("msg_Hdr_StagingField")
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        ' Visibility is set explicitly here rather than left at what the binding
                        ' gave, so this case always shows the source column.
                        .Cols(_compareResults.SourceCol).Visible = True
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                ' ErrorsAll sets the same captions and visibility as Unequal, only in a different
                ' order, so the two display identically.
                Case CATEGORY_ERRORS_ALL
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.SourceCol).Caption = _formResources.MainResources.GetString("msg_Hdr_StagingField")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = True
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                ' The duplicate, missing and one-to-many key categories for both sources and for
                ' each source alone all share the EqualCounted layout.
                Case CATEGORY_BOTH_DUPLICATE_KEYS
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_BOTH_MISSING_KEYS
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_SOURCE1_DUPLICATE_KEYS
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_SOURCE1_MISSING_KEYS
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_SOURCE1_ONE_TO_MANY
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_SOURCE2_DUPLICATE_KEYS
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                ' Source2MissingKeys captions only `DataKeysCol`. The duplicate, missing and
                ' one-to-many columns keep the headers the binding gave them.
                Case CATEGORY_SOURCE2_MISSING_KEYS
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With

                Case CATEGORY_SOURCE2_ONE_TO_MANY
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        .Cols(_compareResults.CompareResultsCol).Visible = False
                        .Cols(_compareResults.SourceCol).Visible = False
                        .DrawMode = DrawModeEnum.OwnerDraw
                        .Focus()
                    End With
                ' Source1Total is bound to DataTable1, not Results, yet keeps colouring skipped
                ' and uses Normal drawing like Summary.
                Case CATEGORY_SOURCE1_TOTAL
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        ' Source1Total binds DataTable1 but is indexed with the Results column
                        ' positions, so DataTable1 must keep the key columns at those same
                        ' indexes. OneToManyKeysCol also stays hidden after the block below,
                        ' whatever the flags are.
                        .Cols(_compareResults.OneToManyKeysCol).Visible = False
                        ' With row numbers off, Normal drawing means the grid stops raising
                        ' `OwnerDrawCell` for this plain table.
                        If _showRowNumber = False Then .DrawMode = DrawModeEnum.Normal
                        .Focus()
                    End With
                ' Source2Total is handled exactly like Source1Total, using DataTable2 instead.
                Case CATEGORY_SOURCE2_TOTAL
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = True
                        'Set up columns.
                        .Cols(0).AllowResizing = False
                        .Cols(_compareResults.DuplicateKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DuplicateKeys")
                        .Cols(_compareResults.MissingKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_MissingKeys")
                        .Cols(_compareResults.OneToManyKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_OneToManyKeys")
                        .Cols(_compareResults.DataKeysCol).Caption = _formResources.MainResources.GetString("msg_Hdr_DataFields")
                        ' Source2Total binds DataTable2 with the Results column positions, so
                        ' DataTable2 must share that column layout. OneToManyKeysCol stays hidden
                        ' in every case.
                        .Cols(_compareResults.OneToManyKeysCol).Visible = False
                        If _showRowNumber = False Then .DrawMode = DrawModeEnum.Normal
                        .Focus()
                    End With
                ' Folder is not bound in the first Select, so both the chart and the grid are
                ' hidden.
                Case CATEGORY_FOLDER
                    ' Both controls are hidden, while the grid keeps the empty view bound by the
                    ' first Select.
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = False
                    End With
                ' Any category not named above is treated like Folder. The grid has already been
                ' bound to a view without a table, and both controls are hidden.
                Case Else
                    With ResultChart
                        .Visible = False
                    End With

                    With ResultGrid
                        .Visible = False
                    End With

            End Select

            'Make sure these columns are hidden unless specified True.  For added performance
            _compareDirectionText = CStr(cnode.ResultCategory)
            ' This pass runs after the per-category captions, so the flags have the last word on
            ' the key columns whatever a case above set.
            Select Case cnode.ResultCategory
                ' Columns, Summary and Folder are skipped because they do not use the Results column
                ' layout indexed by _compareResults.
                Case CATEGORY_COLUMNS, CATEGORY_SUMMARY, CATEGORY_FOLDER

                ' Case Else also covers Source1Total, Source2Total and unlisted categories. It
                ' indexes the grid with the Results column positions, so it relies on the bound
                ' view having those columns.
                Case Else
                    ' The key columns are hidden again here after every grid category has
                    ' captioned them. DataKeysCol stays visible only while _showDataKeysColumn is
                    ' True, and the other three key columns only while _showKeyIssueColumns is True,
                    ' so the captions set above show only in those states.
                    If _showDataKeysColumn = False Then ResultGrid.Cols(_compareResults.DataKeysCol).Visible = False
                    ' One flag controls all three key-issue columns together. When it is False
                    ' they are hidden even for categories whose rows are filtered on those keys.
                    If _showKeyIssueColumns = False Then
                        ResultGrid.Cols(_compareResults.DuplicateKeysCol).Visible = False
                        ResultGrid.Cols(_compareResults.MissingKeysCol).Visible = False
                        ResultGrid.Cols(_compareResults.OneToManyKeysCol).Visible = False
                    End If
            End Select


        Catch ex As Exception
            ' The full exception text, including the stack trace, is kept in `AppGlobal.LastError`
            ' under the label given here. The message box below shows only `ex.Message`.
            AppGlobal.LastError = "Error - ucCompareResults - CompareTree_AfterSelect: " & ex.ToString
            ' The error is reported with an Information icon and not rethrown. The tree keeps the
            ' new selection while the grid or chart may still show a mix of old and new settings.
            MessageBox.Show(AppGlobal.ErrorFormat(_formResources.ErrorResources.GetString("msg_ErrorNodeLoad"), ex.Message, ""), Application.ProductName & " " & _formResources.ErrorResources.GetString("ttl_Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

#End Region


End Class
End Namespace
