' Drives the navigation tree of the data control: selecting a node dispatches on the exact runtime
' type name of its Tag to switch the detail view, fill child nodes on first visit, or start a
' background load. The shared _dataSettings.SelectedTable is set by StartNodeLoad and cleared when
' column, string and unrecognised nodes are selected, so later code sees which table is active.
' Profile nodes rely on a table > profiles > profile nesting in the tree. A Ctrl+C copy sets
' _clipboardCopied, which makes the next KeyPress be swallowed.
Imports TALBETOR
Imports TALBETOR.Stats
Imports TALBETOR.Forms
Imports System.ComponentModel
Imports TALBETOR.DataUtils
Imports TALBETOR.DataSourceTypeHelper
Imports System.Text
Imports System.Environment
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart

Namespace Selvirix

    Partial Public Class ucData
        Inherits System.Windows.Forms.UserControl

#Region ">-------------------------------------------------------- Events --------------------------------------------------------<"

        ''' <summary>
        ''' When b is True, the detail panel and status bar are shown, InputBox is hidden, and the
        ''' tree, table, chart and map panels are enabled; IsView then decides only StatusLabel3 and
        ''' the picture view panel. When b is False, every one of these is reversed and the picture
        ''' view is disabled whatever IsView is.
        ''' </summary>
        Private Sub ApplyPanelState(ByVal b As Boolean, ByVal IsView As Boolean)
            If b Then
                InputBox.Visible = False
                If IsView Then
                    StatusLabel3.Visible = True
                    NavigationBar.Panels("pnlDataPictureView").Enabled = True
                Else
                    StatusLabel3.Visible = False
                    NavigationBar.Panels("pnlDataPictureView").Enabled = False
                End If
                DetailPanel.Visible = True
                StatusBar.Visible = True
                NavigationBar.Panels("pnlDataTreeView").Enabled = True
                NavigationBar.Panels("pnlTable").Enabled = True
                NavigationBar.Panels("pnlDataChart").Enabled = True
                NavigationBar.Panels("pnlDataMapView").Enabled = True
            Else
                InputBox.Visible = True
                DetailPanel.Visible = False
                StatusBar.Visible = False
                NavigationBar.Panels("pnlDataTreeView").Enabled = False
                NavigationBar.Panels("pnlTable").Enabled = False
                NavigationBar.Panels("pnlDataChart").Enabled = False
                NavigationBar.Panels("pnlDataMapView").Enabled = False
                NavigationBar.Panels("pnlDataPictureView").Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Types are matched by FullName strings, so a derived type of any listed class falls to
        ''' Case Else. Any exception is stored in LastError and shown in a message box. The Finally
        ''' block restores the cursor on every exit, including the early exit for a node with no
        ''' Tag, which also skips the state event.
        ''' </summary>
        Private Sub HandleTreeSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles NavigationTree.AfterSelect
            Try
                If e.Node.Tag Is Nothing Then
                    Exit Sub
                End If
                _focusedControl = DataFocusControlEnum.Tree
                Select Case e.Node.Tag.GetType.FullName
                    Case "TALBETOR.CDataSource"
                        SwitchView(StringLookup.GetString(25563))
                    Case "SliceTALBETOR.Data.CDataTable"
                        SwitchView(StringLookup.GetString(28713))
                    Case "TALBETOR.CDataTable"
                        Me.Cursor = Cursors.WaitCursor
                        ' In manual load mode no load is started and the view switches to a
                        ' different page instead.
                        If Not _dataSettings.DataLoadManual Then
                            StartNodeLoad(e.Node)
                        Else
                            SwitchView(StringLookup.GetString(55446))
                        End If
                        ' Children are built only while the node has none, so selecting the same
                        ' node again never adds duplicate column nodes.
                        If e.Node.Nodes.Count = 0 Then
                            PopulateColumnNodes(e.Node)
                            ' The profiles branch is keyed on SelectedTable, which only the automatic
                            ' load above has set to this table.
                            If Not _dataSettings.DataLoadManual Then AddProfileNode(e.Node)
                            If _dataSettings.DataTreeAutoExpandCols Then
                                e.Node.Expand()
                            End If
                        End If
                    Case "TALBETOR.CDataColumn"
                        Me.Cursor = Cursors.WaitCursor
                        SwitchView(StringLookup.GetString(55671))
                        ' Clearing SelectedTable here means nothing keyed on it sees a table while
                        ' a column is selected.
                        _dataSettings.SelectedTable = Nothing

                        If e.Node.Nodes.Count = 0 Then
                            LoadColumnValueNodes(e.Node)
                            e.Node.Expand()
                        End If
                    Case "TALBETOR.CDataValue"
                        Me.Cursor = Cursors.WaitCursor
                        ' For a value node, child nodes are added before the load starts, which is
                        ' the reverse of the table case, so profile nodes are never added here.
                        If e.Node.Nodes.Count = 0 Then
                            PopulateColumnNodes(e.Node)
                            If _dataSettings.DataTreeAutoExpandCols Then
                                e.Node.Expand()
                            End If
                        End If
                        If Not _dataSettings.DataLoadManual Then
                            StartNodeLoad(e.Node)
                        Else
                            SwitchView(StringLookup.GetString(55446))
                        End If
                    Case "TALBETOR.TableProfiles"
                        SwitchView(StringLookup.GetString(55950))
                        LoadProfileTree(CType(e.Node.Tag, TableProfiles))
                    Case "TALBETOR.Profile"
                        ' The casts need the grandparent to be tagged with a CDataTable and the
                        ' parent with TableProfiles; any other shape throws and ends up in the
                        ' Catch. The table's default selection becomes the profile's SelectCols
                        ' before the profiles container records the choice.
                        CType(e.Node.Parent.Parent.Tag, CDataTable).SelectDefault = CType(e.Node.Tag, Profile).SelectCols
                        CType(e.Node.Parent.Tag, TableProfiles).SetSelectedProfile(CType(e.Node.Tag, Profile))
                        ' When the container reports a selected profile, the profile on the first
                        ' child node under the profiles branch loses its selected flag, and the
                        ' node images are refreshed afterwards.
                        If CType(e.Node.Parent.Tag, TableProfiles).IsProfileSelected Then
                            CType(e.Node.Parent.Nodes.Item(0).Tag, Profile).IsSelected = False
                        End If
                        UpdateProfileNodeImage(e.Node.Parent)
                        SwitchView(StringLookup.GetString(55977))
                    Case "System.String"
                        _dataSettings.SelectedTable = Nothing
                        ' "Text" loads a table named by the node text; "OQL" and all the
                        ' multi-source markers share one view; any other string only clears
                        ' SelectedTable.
                        Select Case CStr(e.Node.Tag)
                            Case "Text"
                                LoadTable(e.Node.Text)
                            Case "OQL"
                                SwitchView(StringLookup.GetString(55888))
                            Case "Data Grid Multiple Source Static", "Data Grid Multiple Source Dynamic", "Data Grid Multiple Source", "Chart Multiple Source", "Combine Multiple Source"
                                SwitchView(StringLookup.GetString(55888))
                        End Select
                    Case Else
                        SwitchView(StringLookup.GetString(11866))
                        _dataSettings.SelectedTable = Nothing
                End Select

                ' Reached after every handled selection, but RaiseStateChanged drops the event
                ' while _ignoreSelectionChange is set.
                RaiseStateChanged(ItemStateEnum.Changed)
                Exit Sub
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                LastError = "Error HandleTreeSelect: " & ex.ToString
                System.Windows.Forms.MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("ucData_ErrorHeader"), ex.Message, ""), _
                                                   Application.ProductName & "" & FormResources.ErrorResources.GetString("MsgBox_DBProgressTitle"), _
                                                   MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        Private Sub HandleTreeKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NavigationTree.KeyDown
            ' In VB the comparison binds tighter than And, so this reads as Control pressed and
            ' key equal to C.
            If e.Control And e.KeyCode = Keys.C Then
                If NavigationTree.SelectedNode IsNot Nothing AndAlso NavigationTree.SelectedNode.Tag IsNot Nothing AndAlso _
                   NavigationTree.SelectedNode.Tag.GetType.FullName = "TALBETOR.CDataColumn" Then
                    ' Copying happens only for a selected node tagged with a CDataColumn. For any
                    ' other node the clipboard and the flag stay unchanged.
                    Clipboard.SetText(BuildColumnTooltip(NavigationTree.SelectedNode))
                    ' HandleTreeKeyPress reads this flag to consume the character press produced
                    ' by the same keystroke.
                    _clipboardCopied = True
                End If
            End If
        End Sub

        Private Sub HandleTreeKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles NavigationTree.KeyPress
            ' One-shot: only the first KeyPress after a copy is swallowed, then the flag is reset.
            If _clipboardCopied Then
                e.Handled = True
                _clipboardCopied = False
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the children of oNode from the schema table list of the data source tagged on
        ''' its parent. Each node is keyed "dtfID" plus the display name, so two tables with the
        ''' same display name get the same key.
        ''' </summary>
        Private Sub LoadTableNodes(ByRef oNode As TreeNode)
            Dim tnNewNode As TreeNode
            Dim arTables As ArrayList

            oNode.Nodes.Clear()
            arTables = TALBETOR.DataUtils.GetSchemaTableList(CType(oNode.Parent.Tag, CDataSource))
            For Each tDef As CDataTable In arTables
                ' The arguments are key, text, image key and selected image key.
                tnNewNode = oNode.Nodes.Add("dtfID" & tDef.DisplayName, tDef.DisplayName, StringLookup.GetString(3653), StringLookup.GetString(2936))
                tnNewNode.Tag = tDef
            Next
        End Sub

        Private Sub LoadViewNodes(ByRef oNode As TreeNode)
            Dim tnNewNode As TreeNode
            Dim arTables As ArrayList

            oNode.Nodes.Clear()
            Select Case CType(oNode.Parent.Tag, CDataSource).DataSourceType
                ' Views are listed only for these source types. Other types, or a Nothing
                ' list, leave the node empty.
                Case DataSourceTypeEnum.Access, DataSourceTypeEnum.ConnectString, DataSourceTypeEnum.SQLServer
                    arTables = TALBETOR.DataUtils.GetSchemaViewList(CType(oNode.Parent.Tag, CDataSource))
                    If Not arTables Is Nothing Then
                        For Each tDef As CDataTable In arTables
                            tnNewNode = oNode.Nodes.Add("dtfID" & tDef.DisplayName, tDef.DisplayName, StringLookup.GetString(2332), StringLookup.GetString(2936))
                            tnNewNode.Tag = tDef
                        Next
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Shows the loading view, resets the progress bar, and turns the action button into a
        ''' cancel button, with its Tag marking that mode. SelectedTable is then set according to
        ''' the node's Tag type. A Tag of any other type leaves SelectedTable unchanged. A new
        ''' BackgroundWorker is started on each call and receives a clone of the node, not the node
        ''' in the tree.
        ''' </summary>
        Private Sub StartNodeLoad(ByRef oNode As TreeNode)
            Dim nCount As Integer
            Dim sText As String
            Dim tableData As CDataValue

            SwitchView(StringLookup.GetString(55371))
            LoadProgress.Visible = True
            LoadProgress.Value = 0
            ActionButton.Text = FormResources.MainResources.GetString("MsgBox_cancel")
            ActionButton.Tag = "MsgBox_cancel"

            Select Case oNode.Tag.GetType.FullName
                Case "TALBETOR.CDataTable"
                    _dataSettings.SelectedTable = CType(oNode.Tag, CDataTable)
                Case "TALBETOR.CDataValue"
                    tableData = CType(oNode.Tag, CDataValue)
                    _dataSettings.SelectedTable = tableData.DataColumn.DataTable
                Case "TALBETOR.CSQLEditor"
                    ' Derives a display name from the SQL. The uppercase words LIMIT, OFFSET and
                    ' FIRST are removed; Replace is case-sensitive, while the FROM search is not,
                    ' because it goes through ToUpper.
                    _dataSettings.SQLEditor.TableData.SelectDefault = _dataSettings.SQLEditor.SQL
                    sText = _dataSettings.SQLEditor.SQL.Replace("LIMIT", "")
                    sText = sText.Replace("OFFSET", "").Replace("FIRST", "")
                    If sText.ToUpper.Contains("FROM") = True Then
                        ' The name starts six characters past the index where FROM begins.
                        nCount = sText.ToUpper.IndexOf("FROM") + 6
                        sText = sText.Substring(nCount)
                        ' A remainder of 60 characters becomes its first 50 plus "... ]", giving
                        ' 55 characters. A trailing semicolon is trimmed only when the remainder
                        ' is 50 characters or fewer.
                        If sText.Length > 50 Then
                            sText = sText.Substring(0, 50) & "... ]"
                        Else
                            If sText.EndsWith(";") = True Then
                                sText = sText.Substring(0, sText.Length - 1)
                            End If
                        End If
                        _dataSettings.SQLEditor.TableData.TableName = sText
                    Else
                        ' When the SQL contains no FROM, the whole statement becomes the table
                        ' name.
                        _dataSettings.SQLEditor.TableData.TableName = _dataSettings.SQLEditor.SQL
                    End If
                    _dataSettings.SelectedTable = _dataSettings.SQLEditor.TableData
            End Select
            LoadWorker = New BackgroundWorker
            ' Progress reporting and cancellation are enabled to match the progress bar and the
            ' cancel button set up above.
            LoadWorker.WorkerReportsProgress = True
            LoadWorker.WorkerSupportsCancellation = True
            LoadWorker.RunWorkerAsync(oNode.Clone())
        End Sub

        ''' <summary>
        ''' Used by the tree handler to publish StateChanged. It does nothing while
        ''' _ignoreSelectionChange is True.
        ''' </summary>
        Friend Sub RaiseStateChanged(ByVal ItemState As ItemStateEnum)
            If _ignoreSelectionChange Then
                Exit Sub
            End If
            RaiseEvent StateChanged(ItemState)
        End Sub

        Public Sub ClipboardPasteSpecial()
            Dim dataObject As IDataObject = Clipboard.GetDataObject()
            If dataObject.GetDataPresent(DataFormats.Rtf) Then
            End If
            Dim hasText As Boolean = dataObject.GetDataPresent(DataFormats.Text)
            Dim hasHtml As Boolean = dataObject.GetDataPresent(DataFormats.Html)
        End Sub

#End Region

#Region ">----------------------------------------------------- Event Declarations -----------------------------------------------------<"

#End Region

    End Class
End Namespace
