' Rebuilds the compare control's result tree from the current _compareResults, so _compareResults
' must be set before the call. The tree is cleared, then three root nodes are added: column list,
' results and not matched. The not-matched branch gets one node per non-empty result or error
' category, plus the two source totals. Each clickable node carries a CCompareNodeResults in its
' Tag with its category and, for row sets, where and order-by text from _compareResults, which
' selection code can read. After filling, BuildChart runs and the first root node is selected.
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Imports TALBETOR

Imports System.Threading

Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

#Region "ExplorerBar region"

    ''' <summary>
    ''' The not-matched group has three possible outcomes. With data results it gets one node per
    ''' category with a nonzero count. With matching sources it gets a single untagged Matched node.
    ''' Otherwise it gets a single untagged NotCompared node. The three root nodes and the totals
    ''' folder are added in every case.
    ''' </summary>
    Private Sub PopulateCompareTree()
        ' Handles to header nodes, kept so children can be added under them after later siblings
        ' exist. nodGroup is reused: first for the not-matched group and later for the totals
        ' folder.
        Dim nodColumns As System.Windows.Forms.TreeNode
        Dim nodCompareResults As System.Windows.Forms.TreeNode
        Dim nodNotMatched As System.Windows.Forms.TreeNode
        Dim nodGroup As System.Windows.Forms.TreeNode
        Dim nodErrors As System.Windows.Forms.TreeNode

        Dim myNFI As Globalization.NumberFormatInfo
        ' A new CultureInfo built from the UI culture name gives a NumberFormatInfo that can be
        ' changed, so zeroing the decimal digits does not alter the thread's own culture object.
        myNFI = New Globalization.CultureInfo(Threading.Thread.CurrentThread.CurrentUICulture.Name).NumberFormat
        ' Every count label below passes this provider with ENUM_DT_NUMBER.COUNT_ABBREVIATE, so
        ' all counts in the tree share the same culture separators and zero-decimal setting.
        myNFI.NumberDecimalDigits = 0

        'Reset the object explorer bar
        'Reset the trv object settings
        Me.ResultTree.Nodes.Clear()
        ' The Clear above drops the previous nodes together with their Tag objects. Calling this
        ' again after a new compare therefore rebuilds the tree instead of appending to it.
        Me.ResultTree.ShowNodeToolTips = True

        'Add the column list node to the tree
        nodColumns = Me.ResultTree.Nodes.Add(ENUM_CDU_NODES.Columns, _
                        _formResources.MainResources.GetString("strColumnList"), _
                        ENUM_GENERAL_IMAGE_NUMBER.COLUMNS, ENUM_GENERAL_IMAGE_NUMBER.NODE)
        ' The column list node carries only a category, with no where or order-by text.
        Dim objNodeResults As New CCompareNodeResults
        objNodeResults.ResultCategory = ENUM_CDU_NODES.Columns
        nodColumns.Tag = objNodeResults

        'Add the Result header node
        nodCompareResults = Me.ResultTree.Nodes.Add(ENUM_CDU_NODES.CompareResults, _
                _formResources.MainResources.GetString("strResults"), ENUM_GENERAL_IMAGE_NUMBER.GO, _
                ENUM_GENERAL_IMAGE_NUMBER.NODE)
        ' The results node is the only node here that sets DataSetTable.
        objNodeResults = New CCompareNodeResults
        objNodeResults.ResultCategory = ENUM_CDU_NODES.CompareResults
        ' The node key is built from the same constant, so it gets the same text.
        objNodeResults.DataSetTable = ENUM_CDU_NODES.CompareResults
        nodCompareResults.Tag = objNodeResults

        'Add the Not Matched header node
        nodNotMatched = Me.ResultTree.Nodes.Add(ENUM_CDU_NODES.NotMatchedHeader, _
                _formResources.MainResources.GetString("strNotMatched"), ENUM_GENERAL_IMAGE_NUMBER.FOLDER, _
                ENUM_GENERAL_IMAGE_NUMBER.FOLDER_OPEN)
        ' tmpNode is reused for every leaf node. Each Add is followed by setting that node's Tag
        ' before the next Add reassigns the variable.
        Dim tmpNode As TreeNode
        ' The group uses the same label resource as its parent header but a different key, so the
        ' two are told apart by key, not text.
        nodGroup = nodNotMatched.Nodes.Add(ENUM_CDU_NODES.NotMatched, _
                _formResources.MainResources.GetString("strNotMatched"), ENUM_GENERAL_IMAGE_NUMBER.FOLDER, _
                ENUM_GENERAL_IMAGE_NUMBER.FOLDER_OPEN)
        ' Folder nodes get category Folder and no clauses, which marks them as containers rather
        ' than row sets.
        objNodeResults = New CCompareNodeResults
        objNodeResults.ResultCategory = ENUM_CDU_NODES.Folder
        nodGroup.Tag = objNodeResults

        ' HasDataResults is tested first, so DataSourcesMatch is consulted only when there are no
        ' data results.
        If _compareResults.HasDataResults Then
            'Add the equal rows result node
            tmpNode = nodGroup.Nodes.Add(ENUM_CDU_NODES.Equal, _
                    _formResources.MainResources.GetString("strEqual"), ENUM_GENERAL_IMAGE_NUMBER.INSERT_NODE, _
                    ENUM_GENERAL_IMAGE_NUMBER.NODE)
            ' This Equal node is added whenever data results exist. It carries only the shared
            ' order-by text, with no where clause and no count in its label.
            objNodeResults = New CCompareNodeResults
            objNodeResults.ResultCategory = ENUM_CDU_NODES.Equal
            objNodeResults.OrderByClause = _compareResults.CompareResultsOrderBy
            tmpNode.Tag = objNodeResults
            ' The categories below follow one pattern. A category with a count of zero is skipped.
            ' Otherwise it gets a node labelled with resource text, a space and the count in
            ' parentheses, tagged with its where clause and the shared CompareResultsOrderBy. For
            ' example, with Source1OnlyCount 0 and UnequalCount 12, only the Unequal node of those
            ' two appears, its label ending in 12 in parentheses as the format renders it.
            If _compareResults.EqualCount > 0 Then
                ' This counted Equal node takes its key and category from ENUM_GENERAL_NODES
                ' rather than ENUM_CDU_NODES, unlike its sibling result nodes.
                tmpNode = nodGroup.Nodes.Add(ENUM_GENERAL_NODES.Equal, _
                        _formResources.MainResources.GetString("strEqual") & _
                        strSpace & "(" & _
                        _compareResults.EqualCount.ToString( _
                        ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                        ")", ENUM_GENERAL_IMAGE_NUMBER.INSERT_NODE, _
                        ENUM_GENERAL_IMAGE_NUMBER.NODE)
                objNodeResults = New CCompareNodeResults
                objNodeResults.ResultCategory = ENUM_GENERAL_NODES.Equal
                objNodeResults.WhereClause = _compareResults.EqualWhere
                objNodeResults.OrderByClause = _compareResults.CompareResultsOrderBy
                tmpNode.Tag = objNodeResults
            End If
            'Add the Source 1 Only Rows result node
            If _compareResults.Source1OnlyCount > 0 Then
                ' Source 1 only, source 2 only and unequal nodes are added in that fixed order, so
                ' their position under the group depends on which counts are nonzero.
                tmpNode = nodGroup.Nodes.Add(ENUM_CDU_NODES.Source1Only, _
                        _formResources.MainResources.GetString("strSource1Only") & _
                        strSpace & "(" & _
                        _compareResults.Source1OnlyCount.ToString( _
                        ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                        ")", ENUM_GENERAL_IMAGE_NUMBER.INSERT_NODE, _
                        ENUM_GENERAL_IMAGE_NUMBER.NODE)
                objNodeResults = New CCompareNodeResults
                objNodeResults.ResultCategory = ENUM_CDU_NODES.Source1Only
                objNodeResults.WhereClause = _compareResults.Source1OnlyWhere
                objNodeResults.OrderByClause = _compareResults.CompareResultsOrderBy
                tmpNode.Tag = objNodeResults
            End If
            'Add the Source 2 Only Rows result node
            If _compareResults.Source2OnlyCount > 0 Then
                tmpNode = nodGroup.Nodes.Add(ENUM_CDU_NODES.Source2Only, _
                        _formResources.MainResources.GetString("strSource2Only") & _
                        strSpace & "(" & _
                        _compareResults.Source2OnlyCount.ToString( _
                        ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                        ")", ENUM_GENERAL_IMAGE_NUMBER.INSERT_NODE, _
                        ENUM_GENERAL_IMAGE_NUMBER.NODE)
                objNodeResults = New CCompareNodeResults
                objNodeResults.ResultCategory = ENUM_CDU_NODES.Source2Only
                objNodeResults.WhereClause = _compareResults.Source2OnlyWhere
                objNodeResults.OrderByClause = _compareResults.CompareResultsOrderBy
                tmpNode.Tag = objNodeResults
            End If
            'Add the Unequal Rows result node
            If _compareResults.UnequalCount > 0 Then
                tmpNode = nodGroup.Nodes.Add(ENUM_CDU_NODES.Unequal, _
                        _formResources.MainResources.GetString("strUnequal") & _
                        strSpace & "(" & _
                        _compareResults.UnequalCount.ToString( _
                        ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                        ")", ENUM_GENERAL_IMAGE_NUMBER.INSERT_NODE, _
                        ENUM_GENERAL_IMAGE_NUMBER.NODE)
                objNodeResults = New CCompareNodeResults
                objNodeResults.ResultCategory = ENUM_CDU_NODES.Unequal
                objNodeResults.WhereClause = _compareResults.UnequalWhere
                objNodeResults.OrderByClause = _compareResults.CompareResultsOrderBy
                tmpNode.Tag = objNodeResults
            End If

            'Add the Errors header node
            If _compareResults.ErrorCount > 0 Then
                ' The errors folder is a sibling of the not-matched group under the header, not a
                ' child of it. It is created only when ErrorCount is above zero, so an empty
                ' errors folder never appears.
                nodErrors = nodNotMatched.Nodes.Add(ENUM_CDU_NODES.Errors, _
                        _formResources.MainResources.GetString("strErrors"), ENUM_GENERAL_IMAGE_NUMBER.FOLDER, _
                        ENUM_GENERAL_IMAGE_NUMBER.FOLDER_OPEN)
                objNodeResults = New CCompareNodeResults
                objNodeResults.ResultCategory = ENUM_CDU_NODES.Folder
                nodErrors.Tag = objNodeResults
                ' The all-errors node is added whenever the folder exists, even if every specific
                ' error count below is zero. In that case it is the folder's only child.
                tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.ErrorsAll, _
                        _formResources.MainResources.GetString("strErrorsAll") & _
                        strSpace & "(" & _
                        _compareResults.ErrorCount.ToString( _
                        ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                        ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                        ENUM_GENERAL_IMAGE_NUMBER.NODE)
                ' All error nodes in this block use ErrorsOrderBy instead of
                ' CompareResultsOrderBy.
                objNodeResults = New CCompareNodeResults
                objNodeResults.ResultCategory = ENUM_CDU_NODES.ErrorsAll
                objNodeResults.WhereClause = _compareResults.ErrorsWhere
                objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                tmpNode.Tag = objNodeResults

                'Add the Errors Rows child nodes
                If _compareResults.BothDuplicateKeyCount > 0 Then
                    ' Eight specific error categories follow in fixed order, each added only when
                    ' its count is above zero. First come the both-source duplicate and missing
                    ' keys. Then come duplicate, missing and one-to-many for source 1, and finally
                    ' the same three for source 2.
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.BothDuplicateKeys, _
                            _formResources.MainResources.GetString("strBothDuplicateKeys") & _
                            strSpace & "(" & _
                            _compareResults.BothDuplicateKeyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.BothDuplicateKeys
                    objNodeResults.WhereClause = _compareResults.BothDuplicateKeysWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.BothMissingKeyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.BothMissingKeys, _
                            _formResources.MainResources.GetString("strBothMissingKeys") & _
                            strSpace & "(" & _
                            _compareResults.BothMissingKeyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.BothMissingKeys
                    objNodeResults.WhereClause = _compareResults.BothMissingKeysWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.Source1DuplicateKeyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.Source1DuplicateKeys, _
                            _formResources.MainResources.GetString("strSource1DuplicateKeys") & _
                            strSpace & "(" & _
                            _compareResults.Source1DuplicateKeyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.Source1DuplicateKeys
                    objNodeResults.WhereClause = _compareResults.Source1DuplicateKeysWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.Source1MissingKeyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.Source1MissingKeys, _
                            _formResources.MainResources.GetString("strSource1MissingKeys") & _
                            strSpace & "(" & _
                            _compareResults.Source1MissingKeyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.Source1MissingKeys
                    objNodeResults.WhereClause = _compareResults.Source1MissingKeysWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.Source1OneToManyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.Source1OneToMany, _
                            _formResources.MainResources.GetString("strSource1OneToMany") & _
                            strSpace & "(" & _
                            _compareResults.Source1OneToManyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.Source1OneToMany
                    objNodeResults.WhereClause = _compareResults.Source1OneToManyWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.Source2DuplicateKeyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.Source2DuplicateKeys, _
                            _formResources.MainResources.GetString("strSource2DuplicateKeys") & _
                            strSpace & "(" & _
                            _compareResults.Source2DuplicateKeyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.Source2DuplicateKeys
                    objNodeResults.WhereClause = _compareResults.Source2DuplicateKeysWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.Source2MissingKeyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.Source2MissingKeys, _
                            _formResources.MainResources.GetString("strSource2MissingKeys") & _
                            strSpace & "(" & _
                            _compareResults.Source2MissingKeyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.Source2MissingKeys
                    objNodeResults.WhereClause = _compareResults.Source2MissingKeysWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If
                If _compareResults.Source2OneToManyCount > 0 Then
                    tmpNode = nodErrors.Nodes.Add(ENUM_CDU_NODES.Source2OneToMany, _
                            _formResources.MainResources.GetString("strSource2OneToMany") & _
                            strSpace & "(" & _
                            _compareResults.Source2OneToManyCount.ToString( _
                            ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                            ")", ENUM_GENERAL_IMAGE_NUMBER.ERROR_IMAGE, _
                            ENUM_GENERAL_IMAGE_NUMBER.NODE)
                    objNodeResults = New CCompareNodeResults
                    objNodeResults.ResultCategory = ENUM_CDU_NODES.Source2OneToMany
                    objNodeResults.WhereClause = _compareResults.Source2OneToManyWhere
                    objNodeResults.OrderByClause = _compareResults.ErrorsOrderBy
                    tmpNode.Tag = objNodeResults
                End If

                'Expand the error header node
                nodErrors.ExpandAll()
            End If

            'Expand the not matched node
            nodGroup.ExpandAll()
        ElseIf _compareResults.DataSourcesMatch Then
            'Add a node to indicate the data sources match
            Dim tmpNodeMatch As System.Windows.Forms.TreeNode
            ' The image keys come from ENUM_GENERAL_NODES here. This node gets no Tag, so code
            ' that reads Tag on selection must allow Nothing.
            tmpNodeMatch = nodGroup.Nodes.Add(ENUM_CDU_NODES.Matched, _
                    _formResources.MainResources.GetString("strMatched"), ENUM_GENERAL_NODES.Matched, _
                    ENUM_GENERAL_NODES.Matched)
            ' Expanding here shows the single Matched node under the group.
            nodGroup.ExpandAll()
        Else
            'Add a node to indicate the data sources were not compared
            nodGroup.Nodes.Add(ENUM_CDU_NODES.NotCompared, _
                    _formResources.MainResources.GetString("strNotCompared"), ENUM_GENERAL_IMAGE_NUMBER.NOTCOMPARED, _
                    ENUM_GENERAL_IMAGE_NUMBER.NOTCOMPARED)
            ' The NotCompared node just added also has no Tag, so selection code meets Nothing for
            ' it as well. It uses the NOTCOMPARED image for both the normal and selected state.
            nodGroup.ExpandAll()
        End If

        'Add the source row totals header node
        nodGroup = nodNotMatched.Nodes.Add(ENUM_CDU_NODES.Source1OnlyTotal, _
                _formResources.MainResources.GetString("strSource1OnlyTotal"), ENUM_GENERAL_IMAGE_NUMBER.FOLDER, _
                ENUM_GENERAL_IMAGE_NUMBER.FOLDER_OPEN)
        ' nodGroup now refers to the totals folder, so the ExpandAll near the end of the method
        ' expands this folder, not the not-matched group.
        objNodeResults = New CCompareNodeResults
        objNodeResults.ResultCategory = ENUM_CDU_NODES.Folder
        nodGroup.Tag = objNodeResults

        'Add the Source 1 rows count as a child node
        tmpNode = nodGroup.Nodes.Add(ENUM_CDU_NODES.Source1Total, _
                _formResources.MainResources.GetString("strSource1Total") & _
                strSpace & _compareResults.NameSource1 & _
                strSpace & "(" & _compareResults.Source1RowCount.ToString( _
                ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                strParenClose, ENUM_GENERAL_IMAGE_NUMBER.GO, _
                ENUM_GENERAL_IMAGE_NUMBER.NODE)
        ' Total nodes are added in every outcome, even when a row count is zero. They carry no
        ' where clause, only the source's own order-by text. Each label is resource text, a space,
        ' the source name, a space and the count in parentheses, closed with strParenClose rather
        ' than a literal.
        objNodeResults = New CCompareNodeResults
        objNodeResults.ResultCategory = ENUM_CDU_NODES.Source1Total
        objNodeResults.OrderByClause = _compareResults.Source1OrderBy
        tmpNode.Tag = objNodeResults

        'Add the Source 2 rows count as a child node
        tmpNode = nodGroup.Nodes.Add(ENUM_CDU_NODES.Source2Total, _
                _formResources.MainResources.GetString("strSource2Total") & _
                strSpace & _compareResults.NameSource2 & _
                strSpace & "(" & _compareResults.Source2RowCount.ToString( _
                ENUM_DT_NUMBER.COUNT_ABBREVIATE, myNFI) & _
                strParenClose, ENUM_GENERAL_IMAGE_NUMBER.GO, _
                ENUM_GENERAL_IMAGE_NUMBER.NODE)
        ' Mirrors the source 1 total, using NameSource2, Source2RowCount and Source2OrderBy.
        objNodeResults = New CCompareNodeResults
        objNodeResults.ResultCategory = ENUM_CDU_NODES.Source2Total
        objNodeResults.OrderByClause = _compareResults.Source2OrderBy
        tmpNode.Tag = objNodeResults

        'Expand the row totals header node and the not matched header node
        nodGroup.ExpandAll()
        ' Expand opens only the header's own level. The group, errors and totals folders under it
        ' were already expanded by their ExpandAll calls, so one level is enough to show them all.
        nodNotMatched.Expand()
        ' BuildChart runs after the tree is complete and before the selection change below.
        BuildChart()
        ' Item(0) is the column list node, the first root added. Setting SelectedNode raises the
        ' tree's selection events, so any selection handler runs for that node during this call.
        Me.ResultTree.SelectedNode = Me.ResultTree.Nodes.Item(0)

    End Sub

#End Region


End Class
End Namespace
