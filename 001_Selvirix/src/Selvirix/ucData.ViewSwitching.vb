' Rearranges the data user control for one named view. A single Select Case maps each accepted
' name onto a layout, and several names are aliases or strings fetched through StringLookup. A
' layout covers the visible panels, toolbar state, title, logo, action button and description
' text. The editor-style views work through EditorSplitContainer and ApplyPanelState, while the
' informational views fill ContentPanel, SourcePanel or ResultPanel and disable most navigation
' panels. Shared state flows through _dataSettings, _suppressEditorEvents and
' _dataSourceChangedHandler, and after any layout the description height is recomputed and the
' stored handler is notified.
Imports TALBETOR


Namespace Selvirix
Partial Public Class ucData
    Inherits UserControl

    ''' <summary>
    ''' Callers pass a view key. A name that no case accepts leaves the layout untouched, but the
    ''' description resize and the handler call after the Select still run, so listeners are
    ''' notified even then.
    ''' </summary>
    Private Sub SwitchView(ByVal WicketName As String)
        ' Static locals are initialized once and never reassigned here, so they act as fixed
        ' offsets. Every case that shows ActionButton puts DescriptionBox at 107 and every case
        ' that hides it uses 62, a difference of 45 pixels.
        Static descriptionTopWithButton As Integer = 107
        Static descriptionTopNoButton As Integer = 62
        ' Case labels are tested from top to bottom and the first match wins. If a StringLookup
        ' result equals a label of an earlier case, the earlier layout is applied. The lookups run
        ' on each call as the cases are tried.
        Select Case WicketName
            Case "WK_DataEditor", "StatusBar", StringLookup.GetString(11866)
                ' _suppressEditorEvents is True only while the panels and navigation buttons are
                ' being rearranged. Anything that reads it during UpdateNavigationButtons sees True, and
                ' it is already False again before the splitter and settings are restored.
                _suppressEditorEvents = True
                ' Every editor-style case hides SourcePanel, ContentPanel and ResultPanel, so the
                ' split container is the only main area left visible.
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = True
                EditorSplitContainer.Panel1Collapsed = False
                MainToolStrip2.Visible = True
                ' ApplyPanelState gets (False, False) here, (True, False) for the designer view
                ' and (True, True) for the result designer. These three editor layouts do not
                ' touch StatusBar or the navigation panels, so those keep whatever state the
                ' previous view left.
                ApplyPanelState(False, False)
                ContentPanel.Visible = False
                ResultPanel.Visible = False
                UpdateNavigationButtons()
                _suppressEditorEvents = False
                ' The stored splitter position is applied only after Panel1 has been uncollapsed
                ' and the container shown above. SplitContainer rejects a distance outside the
                ' range that its panel minimum sizes allow.
                EditorSplitContainer.SplitterDistance = _dataSettings.SQLEditor.SplitterPosition
                ' The button is found by name among the toolstrip's items. If no item has that
                ' name, the lookup yields Nothing and reading Checked throws.
                CType(MainToolStrip2.Items.Item(Compare.StringLookup.GetString(53691)), ToolStripButton).Checked = _dataSettings.SQLEditor.ExecuteOnEnter
                ' In VB a Nothing string also compares equal to "" here, so both cases clear
                ' SelectedTable. Any other default makes the editor's TableData the selected
                ' table.
                If _dataSettings.SQLEditor.TableData.SelectDefault = "" Then
                    _dataSettings.SelectedTable = Nothing
                Else
                    _dataSettings.SelectedTable = _dataSettings.SQLEditor.TableData
                End If
            Case "WK_DataDesigner", "DataView"
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = True
                EditorSplitContainer.Panel1Collapsed = False
                MainToolStrip2.Visible = True
                ApplyPanelState(True, False)
                ContentPanel.Visible = False
                ResultPanel.Visible = False
                ' The designer view puts the "Generic_Btn_DropTable" resource string into
                ' InputBox. The other editor layouts leave InputBox as it was.
                InputBox.Text = FormResources.MainResources.GetString("Generic_Btn_DropTable")
            Case "WK_DataResultDesigner", "Table", "Ready.."
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = True
                ' Unlike the editor and designer cases, this case collapses Panel1 and hides the
                ' toolbar, leaving only the second pane of the split container.
                EditorSplitContainer.Panel1Collapsed = True
                MainToolStrip2.Visible = False
                ApplyPanelState(True, True)
                ContentPanel.Visible = False
                ResultPanel.Visible = False
            Case "WK_Chart"
                ' This view hides ActionButton and clears DescriptionBox without writing new text
                ' or changing its font. The content panel therefore shows the title and logo with
                ' an empty description.
                DescriptionBox.Top = descriptionTopNoButton
                LogoPicture.Image = My.Resources.database_info
                TitleLabel.Text = FormResources.MainResources.GetString("Data_Label_NoDTInteract")
                ActionButton.Visible = False
                LoadProgress.Visible = False
                HelpLink.Visible = False
                DescriptionBox.Clear()
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                ' Index 2 is skipped in this block and each later one, so that navigation panel
                ' keeps its current enabled state while the others are disabled. The casts assume
                ' that each of these entries is a Control.
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            Case "WK_Tables", StringLookup.GetString(55371), "Preparing code book..."
                DescriptionBox.Top = descriptionTopWithButton
                ActionButton.Text = FormResources.MainResources.GetString("Generic_Btn_Rename")
                ' The Tag holds the resource key rather than the translated text, so code that
                ' checks which action the button performs can compare against the key regardless
                ' of the display language.
                ActionButton.Tag = "Generic_Btn_Rename"
                ActionButton.Visible = True
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.database_search_grey
                TitleLabel.Text = FormResources.MainResources.GetString("viewer_title_search_lst")
                DescriptionBox.Clear()
                DescriptionBox.Text = FormResources.MainResources.GetString("Data_DBTables") + Environment.NewLine
                ' The Font constructor that takes a family and a size gives a 12-point regular
                ' font, so any bold or italic style the box had is dropped. Only the family is
                ' kept from the current font.
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            Case "WK_Views"
                DescriptionBox.Top = descriptionTopWithButton
                ActionButton.Text = FormResources.MainResources.GetString("Generic_Btn_GetCounts")
                ActionButton.Tag = "Generic_Btn_GetCounts"
                ActionButton.Visible = True
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.database_accept
                TitleLabel.Text = FormResources.MainResources.GetString("WK_Views")
                DescriptionBox.Clear()
                DescriptionBox.Text = FormResources.MainResources.GetString("Data_DBView") + Environment.NewLine + Environment.NewLine + FormResources.MainResources.GetString("Data_DBView_1")
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            ' This case also matches LBL_LOADALL itself, which is the same value stored in the Tag
            ' below, so that value leads back to this layout.
            Case "WK_GetCounts", LBL_LOADALL, StringLookup.GetString(55446), "btnSearchEnabled"
                DescriptionBox.Top = descriptionTopWithButton
                ' The button loads the selected node: OnActionButtonClick and SetDataLoadManual read
                ' this Tag.
                ActionButton.Text = FormResources.MainResources.GetString(LBL_LOADALL)
                ActionButton.Tag = LBL_LOADALL
                ActionButton.Visible = True
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.database_info
                TitleLabel.Text = FormResources.MainResources.GetString("viewer_title_getcounts")
                DescriptionBox.Clear()
                DescriptionBox.Text = FormResources.MainResources.GetString("Data_DBTable_getcounts_2") + Environment.NewLine + Environment.NewLine + FormResources.MainResources.GetString("Data_DBView_1")
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            ' This case and the External branch of WK_DataControl, WK_DtBinaryOps and WK_DtPackOps
            ' differ mainly in logo, title and help text. All of them hide ActionButton,
            ' LoadProgress and HelpLink.
            Case "WK_DataBases"
                DescriptionBox.Top = descriptionTopNoButton
                ActionButton.Visible = False
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.database_info
                TitleLabel.Text = FormResources.MainResources.GetString("viewer_title_dropview")
                DescriptionBox.Clear()
                ' Right after Clear the box is empty, so assigning SelectedText inserts at the
                ' start and ends with the same content that assigning Text would.
                DescriptionBox.SelectedText = FormResources.MainResources.GetString("Data_DBTable_getcounts_1") + Environment.NewLine + Environment.NewLine + FormResources.MainResources.GetString("Data_DBView_dropview_1") + Environment.NewLine + Environment.NewLine + FormResources.MainResources.GetString("Data_DBView_dropview_2")
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            Case "WK_DataControl"
                ' In External mode the content panel explains the state in text. Otherwise the
                ' source panel is shown instead and ContentPanel is hidden, which also skips the
                ' height adjustment after the Select.
                If _dataSettings.DataControlMode = DataSourceModeEnum.External Then
                    SourcePanel.Visible = False
                    ContentPanel.Visible = True
                    DescriptionBox.Top = descriptionTopNoButton
                    ActionButton.Visible = False
                    LoadProgress.Visible = False
                    HelpLink.Visible = False
                    LogoPicture.Image = My.Resources.database_accept
                    TitleLabel.Text = FormResources.MainResources.GetString("viewer_title_dropview")
                    DescriptionBox.Clear()
                    DescriptionBox.SelectedText = FormResources.MainResources.GetString("Data_DBTable_getcounts_1") + Environment.NewLine + Environment.NewLine + FormResources.MainResources.GetString("Data_DBView_results_label")
                    DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                Else
                    ' UpdateSourceView gets True only when both the settings object and its
                    ' DataSource are set. The title and description are not rewritten in this
                    ' branch.
                    If Not IsNothing(_dataSettings) AndAlso Not IsNothing(_dataSettings.DataSource) Then
                        UpdateSourceView(True)
                    Else
                        UpdateSourceView(False)
                    End If
                    LogoPicture.Image = My.Resources.database
                    SourcePanel.Visible = True
                    ContentPanel.Visible = False
                End If
                ResultPanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            Case "WK_DtBinaryOps"
                DescriptionBox.Top = descriptionTopNoButton
                ActionButton.Visible = False
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.database_delete
                TitleLabel.Text = FormResources.MainResources.GetString("WK_DtBinaryOps")
                DescriptionBox.Clear()
                DescriptionBox.SelectedText = FormResources.MainResources.GetString("WK_DtBinaryOps_HelpText")
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            Case "WK_DtPackOps"
                DescriptionBox.Top = descriptionTopNoButton
                ActionButton.Visible = False
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.folder_info
                TitleLabel.Text = FormResources.MainResources.GetString("viewer_title_dropview")
                DescriptionBox.Clear()
                DescriptionBox.SelectedText = FormResources.MainResources.GetString("Data_DBTable_getcounts_1") + Environment.NewLine + Environment.NewLine + FormResources.MainResources.GetString("WK_DtPackOps_HelpText")
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            ' Only ResultPanel is shown. DescriptionBox is neither cleared nor refilled, but it
            ' sits in the hidden ContentPanel.
            Case "WK_ProfileCtrl", StringLookup.GetString(55950)
                DescriptionBox.Top = descriptionTopNoButton
                ActionButton.Visible = False
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.folder_info
                TitleLabel.Text = FormResources.MainResources.GetString("viewer_title_dropview")
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = False
                ResultPanel.Visible = True
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
            Case "WK_DTMetadataView"
                DescriptionBox.Top = descriptionTopNoButton
                ActionButton.Visible = False
                LoadProgress.Visible = False
                HelpLink.Visible = False
                LogoPicture.Image = My.Resources.database_info
                TitleLabel.Text = FormResources.MainResources.GetString("WK_DTMetadataView")
                DescriptionBox.Clear()
                ' Requires a selected tree node whose Tag is a Profile. With no selection,
                ' SelectedNode is Nothing and this line throws, and a Tag of another type fails
                ' the cast.
                DescriptionBox.SelectedText = CType(NavigationTree.SelectedNode.Tag, Profile).Name + FormResources.MainResources.GetString("DT_MetaData_Label_") + Environment.NewLine + Environment.NewLine + CType(NavigationTree.SelectedNode.Tag, Profile).SelectCols + Environment.NewLine + Environment.NewLine + CType(NavigationTree.SelectedNode.Tag, Profile).SelectCols
                DescriptionBox.Font = New Font(DescriptionBox.Font.FontFamily, 12)
                SourcePanel.Visible = False
                EditorSplitContainer.Visible = False
                MainToolStrip2.Visible = False
                ContentPanel.Visible = True
                ResultPanel.Visible = False
                StatusBar.Visible = False
                CType(NavigationBar.Panels(0), Control).Enabled = False
                CType(NavigationBar.Panels(1), Control).Enabled = False
                CType(NavigationBar.Panels(3), Control).Enabled = False
                CType(NavigationBar.Panels(4), Control).Enabled = False
                CType(NavigationBar.Panels(5), Control).Enabled = False
        End Select
        ' Makes the description fill the rest of the content panel below its top. With
        ' ContentPanel 400 pixels high, a button view (top 107) gets 293 and a no-button view (top
        ' 62) gets 338. Editor and result layouts keep the old height.
        If ContentPanel.Visible Then
            DescriptionBox.Height = ContentPanel.Height - DescriptionBox.Top
        End If
        ' Copying the field to a local means the Nothing check and the Invoke use the same
        ' delegate even if the field is reassigned in between. The handler runs synchronously,
        ' with this control as sender and Nothing as the event argument.
        Dim handler As DataSourceChangedHandler = _dataSourceChangedHandler
        If handler IsNot Nothing Then
            handler.Invoke(Me, Nothing)
        End If
    End Sub


End Class
End Namespace
