' Manages the profile lists attached to data tables in the navigation tree, plus the grid's
' remembered scroll position and a column tooltip. DataTree and the navigation tree are kept in
' step. Each add, delete or clear handler changes the TableProfiles list held in the navigation
' tree's selected node Tag, updates DataTree, then calls RebuildProfileNodes to redraw the active
' profiles under that node. When a table has no profiles, DataTree shows a single placeholder node
' whose Tag is a String. The handlers tell that placeholder apart from real profile nodes by the
' type of its Tag.
Imports System.IO.IsolatedStorage
Imports System.Text
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms.Design
Imports System.Drawing.Drawing2D.GraphicsPath
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Scrolls the grid back to the first visible column remembered for the table that owns the
    ''' selected navigation node, when the RecallColPos setting is on. Any exception is swallowed,
    ''' so a failed restore just leaves the grid where it is.
    ''' </summary>
    Private Sub RestoreColumnPosition()

        Try

            'Jump previous grid column current
            '
            If FormResources.ApplicatonSettings.Data.RecallColPos = True Then

                If NavigationTree.SelectedNode IsNot Nothing Then

                    Dim tn As TreeNode = NavigationTree.SelectedNode

                    ' Climbs from the selected node to the nearest ancestor whose Tag is a table
                    ' object or a TreeNode. If the root is passed without a match, Parent becomes
                    ' Nothing and the next test throws into the Catch.
                    Do Until tn.Tag.GetType.FullName = "TALBETOR.CDataTable" Or tn.Tag.GetType.FullName = "System.Windows.Forms.TreeNode"
                        tn = tn.Parent
                    Loop

                    ' -1 means no remembered column. Only values above 0 are applied below, so
                    ' column 0 is never restored and LeftCol stays as it is.
                    Dim e As Integer = -1

                    'Find ahead
                    '
                    If tn.Tag.GetType.FullName = "TALBETOR.CDataTable" Then
                        e = DirectCast(tn.Tag, CDataTable).LeftCol
                    ElseIf tn.Tag.GetType.FullName = "System.Windows.Forms.TreeNode" Then


                        If DirectCast(tn.Tag, String) = "Table" Then

                            Dim _dt As DataTable = DirectCast(DataGrid.DataSource, DataTable)

                            ' For tables reached this way, the remembered column is kept under the
                            ' key GridLastLeftCol in the DataTable's ExtendedProperties.
                            If _dt.ExtendedProperties.ContainsKey("GridLastLeftCol") = True Then
                                e = _dt.ExtendedProperties("GridLastLeftCol")
                            End If

                            _dt = Nothing


                        End If

                    End If

                    If e > 0 Then
                        DataGrid.LeftCol = e
                    End If

                End If

            End If

        Catch ex As Exception
            'No biggy
        End Try

    End Sub

    ''' <summary>
    ''' Builds a tooltip with lines split by carriage returns: the table name, the chain of value
    ''' filters above the column, the column's total row count, then one line per child value
    ''' showing either its count or its share of the total. tn.Tag must be a CDataColumn and each
    ''' child's Tag a CDataValue.
    ''' </summary>
    Private Function BuildColumnTooltip(ByRef tn As TreeNode) As String
        Dim _nCol As TreeNode
        Dim _col As CDataColumn = Nothing
        Dim _val As CDataValue = Nothing
        _col = DirectCast(tn.Tag, CDataColumn)

        Dim _ctable As CDataTable = _col.DataTable
        Dim sVal As String = ""
        Dim sToolTip As String
        Dim sFilters As String = ""

        sToolTip = FormResources.MainResources.GetString("ColumnDataTypeLabel") & ": " & _col.DataTable.DisplayName & Chr(13)

        'Build create root filters
        If tn.Parent.Tag.GetType.FullName = "TALBETOR.CDataValue" Then
            _nCol = tn.Parent
            sFilters = DirectCast(_nCol.Tag, CDataValue).TreeDisplayFilter

            ' Expects a table node among the ancestors; the loop has no other exit.
            Do Until _nCol.Tag.GetType.FullName = "TALBETOR.CDataTable"
                _nCol = _nCol.Parent

                If _nCol.Tag.GetType.FullName = "TALBETOR.CDataValue" Then sFilters = DirectCast(_nCol.Tag, CDataValue).TreeDisplayFilter & " | " & sFilters
            Loop
        End If

        If sFilters <> "" Then
            sToolTip = sToolTip & FormResources.MainResources.GetString("FiltersLabel") & ": " & sFilters & Chr(13)
        End If

        sToolTip = sToolTip & FormResources.MainResources.GetString("RowCountLabel") & ": " & _col.TotalCount & Chr(13) & _col.DisplayName & ": "

        ' The heading after the column name names what each value line below will show.
        Select Case _dataSettings.TreeValueDisplayOption
            Case TreeValueDisplayEnum.ValueWithPercentage
                sToolTip = sToolTip & FormResources.MainResources.GetString("PercentageLabel") & Chr(13)
            Case Else
                sToolTip = sToolTip & FormResources.MainResources.GetString("RowCountLabel") & Chr(13)
        End Select


        'loop child

        If tn.Nodes.Count > 0 Then

            For Each n As TreeNode In tn.Nodes

                _val = n.Tag
                Select Case _dataSettings.TreeValueDisplayOption
                    Case TreeValueDisplayEnum.ValueWithPercentage
                        ' Share of the column total: 25 of 200 rows gives 0.125, shown as 12.50%.
                        sVal = FormatPercent((_val.ValueCount / _col.TotalCount), 2).ToString
                    Case Else
                        sVal = _val.ValueCount.ToString
                End Select

                ' An empty value is listed under the None label, indented three spaces.
                If _val.ColValue = "" Then
                    sToolTip = sToolTip & "   " & FormResources.MainResources.GetString("NoneLabel") & ": " & sVal & Chr(13)
                Else
                    sToolTip = sToolTip & _val.ColValue & ": " & sVal & Chr(13)
                End If
            Next
        Else
            sToolTip = sToolTip & FormResources.MainResources.GetString("NoValuesText")
        End If


        Return sToolTip

    End Function

    ''' <summary>
    ''' Replaces the children of the selected navigation node with one node per active profile, in
    ''' the order set by AppGlobal.sortProfile. The selected node's Tag must be a TableProfiles. The
    ''' profile list itself is sorted in place, and inactive profiles get no node.
    ''' </summary>
    Private Sub RebuildProfileNodes()

        NavigationTree.SelectedNode.Nodes.Clear()

        Dim node As TreeNode
        Dim prof As Profile

        ' Painting is held from here until CompleteTableNode, which also expands the node.
        PrepareTableNode(NavigationTree.SelectedNode)

        DirectCast(NavigationTree.SelectedNode.Tag, TableProfiles).Profiles.Sort(New Comparison(Of Profile)(AddressOf AppGlobal.sortProfile))

        For Each prof In DirectCast(NavigationTree.SelectedNode.Tag, TableProfiles).Profiles
            If prof.Active = True Then
                ' Key and text are both the profile name, so two profiles with the same name give
                ' two nodes with the same key.
                node = NavigationTree.SelectedNode.Nodes.Add(prof.Name, prof.Name, "profiles", Compare.StringLookup.GetString(3475))
                node.Tag = prof
            End If
        Next

        CompleteTableNode(NavigationTree.SelectedNode)

    End Sub

    ''' <summary>
    ''' Holds back the tree's painting while the child nodes of the table node are rebuilt.
    ''' </summary>
    Private Sub PrepareTableNode(ByVal tableNode As TreeNode)
        ' Each call must be matched by CompleteTableNode; without EndUpdate the tree stops
        ' redrawing.
        NavigationTree.BeginUpdate()
    End Sub

    ''' <summary>
    ''' Shows the rebuilt child nodes of the table node and lets the tree paint again.
    ''' </summary>
    Private Sub CompleteTableNode(ByVal tableNode As TreeNode)
        tableNode.Expand()
        NavigationTree.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills DataTree with a checkable, renameable node for each profile in the given list, each
    ''' check box showing whether that profile is active. An empty list gives the read-only
    ''' placeholder node instead. On failure the error goes to LastError and a message box, and
    ''' DataTree keeps whatever nodes were already added.
    ''' </summary>
    Private Sub LoadProfileTree(ByRef profileTree As TableProfiles)

        Dim node As TreeNode
        Dim prof As Profile

        Try
            DataTree.Nodes.Clear()

            If profileTree.Profiles.Count = 0 Then

                DataTree.CheckBoxes = False
                DataTree.ImageList = FormResources.ImageResources.imgTreeView
                DataTree.ShowNodeToolTips = True
                DataTree.ShowLines = False
                DataTree.LabelEdit = False

                ' The placeholder's Tag is a String, which the other handlers test for to tell it
                ' from profile nodes.
                node = DataTree.Nodes.Add("NoneLabel", FormResources.MainResources.GetString("NoneLabel"), "none", "none")
                node.Tag = "NoneLabel"

                Exit Sub

            End If

            DataTree.CheckBoxes = True
            DataTree.LabelEdit = True

            ' Add the profile nodes. Checking a node runs the tree's AfterCheck handler, which sorts
            ' this list; under Mono a sort ends a running For Each, so the loop walks a copy.
            For Each prof In profileTree.Profiles.ToList()
                node = DataTree.Nodes.Add(prof.Name, prof.Name, "profiles", "profilethumbnail")
                node.Checked = prof.Active
                node.Tag = prof
            Next

            ' Sorts the nodes once all are added, so the display order need not follow the list's
            ' order.
            DataTree.Sort()

        Catch ex As Exception
            LastError = "LoadProfileTree Failed: " & ex.ToString

            Dim r As DialogResult = MessageBox.Show( _
            ErrorFormat(FormResources.ErrorResources.GetString("LoadProfileTree_Failed_Msg"), ex.Message, _
               ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("Err"), MessageBoxButtons.OK, MessageBoxIcon.Information)


        End Try

    End Sub

    ''' <summary>
    ''' Adds a new active profile named Profile1 to the selected table's list and to DataTree,
    ''' refreshes the navigation nodes, then starts a label edit so the name can be typed at once.
    ''' </summary>
    Private Sub AddProfileClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim nd As TreeNode

            Dim i As Integer = 1
            Dim profileName As String = "Profile1"

            Dim newProfile As New Profile

            'Clean out "none" node is exists
            '
            If DataTree.Nodes(0).Tag.GetType.FullName = "System.String" Then
                DataTree.Nodes.Clear()
            End If

            DataTree.CheckBoxes = True
            DataTree.LabelEdit = True

            newProfile.Name = profileName
            newProfile.Active = True

            nd = DataTree.Nodes.Add(profileName, profileName, "profiles", "profilethumbnail")

            ' Checked mirrors the Active flag set above; checking a node runs the tree's
            ' AfterCheck handler.
            nd.Checked = True
            nd.Tag = newProfile
            DataTree.SelectedNode = nd

            DirectCast(NavigationTree.SelectedNode.Tag, TableProfiles).Profiles.Add(newProfile)

            ' Runs after the list is updated so the navigation tree lists the new profile.
            RebuildProfileNodes()

            If DataTree.SelectedNode.IsEditing = False Then
                DataTree.SelectedNode.BeginEdit()
            End If

        Catch ex As Exception
            LastError = "tsb_AddProfile.Click Failed: " & ex.ToString

            Dim r As DialogResult = MessageBox.Show( _
            ErrorFormat(FormResources.ErrorResources.GetString("tsb_AddProfile_Failed_Msg"), ex.Message, _
               ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("Err"), MessageBoxButtons.OK, MessageBoxIcon.Information)


        End Try


    End Sub

    ''' <summary>
    ''' Removes the profile behind the selected DataTree node from both the list and DataTree,
    ''' leaving a placeholder node alone. An emptied tree gets the placeholder back. The navigation
    ''' nodes are rebuilt whenever a node was selected.
    ''' </summary>
    Private Sub DeleteProfileClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If DataTree.SelectedNode IsNot Nothing Then

                Select Case DataTree.SelectedNode.Tag.GetType.FullName
                    Case "TALBETOR.Profile"
                        Dim Val As Boolean = DirectCast(NavigationTree.SelectedNode.Tag, TableProfiles).Profiles.Remove(DirectCast(DataTree.SelectedNode.Tag, Profile))
                        DataTree.SelectedNode.Remove()
                End Select

                ' Restores the same placeholder setup that LoadProfileTree uses for an empty list.
                If DataTree.Nodes.Count = 0 Then
                    DataTree.Nodes.Clear()
                    DataTree.CheckBoxes = False
                    DataTree.ImageList = FormResources.ImageResources.imgTreeView
                    DataTree.ShowNodeToolTips = True
                    DataTree.ShowLines = False
                    DataTree.LabelEdit = False

                    Dim nd As TreeNode

                    nd = DataTree.Nodes.Add("NoneLabel", FormResources.MainResources.GetString("NoneLabel"), "none", "none")
                    nd.Tag = "NoneLabel"

                End If


                RebuildProfileNodes()
            Else

                Dim r As DialogResult = MessageBox.Show( _
                FormResources.MainResources.GetString("SelectProfileFirst"), _
                Application.ProductName, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information)


            End If

        Catch ex As Exception
            LastError = "tsb_DelProfile.Click Failed: " & ex.ToString


            MessageBox.Show( _
            ErrorFormat(FormResources.ErrorResources.GetString("tsb_DelProfile_Failed_Msg"), ex.Message, _
               ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("Err"), MessageBoxButtons.OK, MessageBoxIcon.Information)


        End Try

    End Sub

    ''' <summary>
    ''' After a Yes to the confirmation, empties the selected table's profile list and resets
    ''' DataTree to the placeholder; No leaves everything unchanged.
    ''' </summary>
    Private Sub ClearProfilesClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim tab As TreeNode

            Dim r As DialogResult = DialogResult.Ignore

            r = MessageBox.Show( _
            FormResources.MainResources.GetString("ConfirmDelAllProfiles"), _
            Application.ProductName, _
               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If r = DialogResult.Yes Then

                ' Emptying the list before RebuildProfileNodes leaves the table node with no
                ' profile children.
                DirectCast(NavigationTree.SelectedNode.Tag, TableProfiles).Profiles.Clear()

                DataTree.Nodes.Clear()
                DataTree.CheckBoxes = False
                DataTree.ImageList = FormResources.ImageResources.imgTreeView
                DataTree.ShowNodeToolTips = True
                DataTree.ShowLines = False
                DataTree.LabelEdit = False

                tab = DataTree.Nodes.Add("NoneLabel", FormResources.MainResources.GetString("NoneLabel"), "none", "none")
                tab.Tag = "NoneLabel"

                RebuildProfileNodes()

            End If

        Catch ex As Exception
            LastError = "tsb_DelAllProfile.Click Failed: " & ex.ToString

            MessageBox.Show( _
            ErrorFormat(FormResources.ErrorResources.GetString("tsb_DelAllProfile_Failed_Msg"), ex.Message, _
               ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("Err"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub

    ''' <summary>
    ''' Starts renaming the selected profile through in-place label editing. With the placeholder
    ''' selected, or no selection at all, only a message is shown.
    ''' </summary>
    Private Sub EditProfileClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If DataTree.SelectedNode IsNot Nothing Then


                Select Case DataTree.SelectedNode.Tag.GetType.FullName
                    ' A String Tag marks the placeholder, which has no profile to rename.
                    Case "System.String"
                        Dim r As DialogResult = MessageBox.Show( _
                         FormResources.MainResources.GetString("SelectValidProfile"), _
                         Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub
                End Select


                If DataTree.SelectedNode.IsEditing = False Then
                    DataTree.SelectedNode.BeginEdit()
                End If

            Else

                MessageBox.Show( _
                   FormResources.MainResources.GetString("SelectProfileFirst"), _
                   Application.ProductName, _
                      MessageBoxButtons.OK, MessageBoxIcon.Information)


            End If

        Catch ex As Exception
            LastError = "tsb_RenameProfile.Click Failed: " & ex.ToString

            Dim r As DialogResult = MessageBox.Show( _
            ErrorFormat(FormResources.ErrorResources.GetString("tsb_RenameProfile_Failed_Msg"), ex.Message, _
               ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("Err"), MessageBoxButtons.OK, MessageBoxIcon.Information)


        End Try

    End Sub

End Class
End Namespace
