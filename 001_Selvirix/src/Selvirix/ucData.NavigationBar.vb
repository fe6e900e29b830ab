' Lays out the data control's user interface and returns it to a blank state.
' BuildNavBarAndToolStrips moves existing child controls into navigation-bar panels and fills the
' tool strips with buttons wired to handlers in the class. BuildRibbonItems fills the status bar's
' left and right panes. ResetDataControls replaces the shared _dataSettings object with fresh
' defaults, clears the grid, search and input state, and rebuilds the tree with a single root node
' when the mode is Internal. Its final step selects navigation button 0, so it relies on the tree
' panel being added first by BuildNavBarAndToolStrips.
Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    'Note: the navbar's Dock property must be set to Fill so that it will fill up the entire host
    Private Sub BuildNavBarAndToolStrips()
        ' Six panels are built in one fixed pattern: a name, a localized button caption, a large
        ' and a small image, and one hosted control docked to Fill. The order of the Panels.Add
        ' calls sets each panel's button index.
        With Me.NavigationBar
            .Dock = DockStyle.Fill
            .AllowCollapse = True
            ' Clearing first means a second call builds the six panels again instead of adding
            ' another six after them.
            .Panels.Clear()

            Dim pnlView As C1.Win.C1Command.C1NavBarPanel
            Dim idx As Integer

            pnlView = New C1.Win.C1Command.C1NavBarPanel
            pnlView.Name = "pnlDataTreeView"
            pnlView.Button.Text = FormResources.MainResources.GetString("pnlDataTreeView")
            pnlView.Button.Image = FormResources.ImageResources.img24.Images("img_Tree")
            pnlView.Button.SmallImage = FormResources.ImageResources.img16.Images("img_Tree")
            ' Adding the control to the panel takes it out of its previous parent container, so
            ' each hosted control ends up in only one panel.
            pnlView.Controls.Add(Me.NavigationTree)
            Me.NavigationTree.Dock = DockStyle.Fill
            ' The returned index is stored in idx but is never read afterwards.
            idx = .Panels.Add(pnlView)

            pnlView = New C1.Win.C1Command.C1NavBarPanel
            pnlView.Name = "pnlTable"
            pnlView.Button.Text = FormResources.MainResources.GetString("pnlTable")
            pnlView.Button.Image = FormResources.ImageResources.imgStd32.Images("pnlTable")
            pnlView.Button.SmallImage = FormResources.ImageResources.imgStd16.Images("pnlTable")
            pnlView.Controls.Add(Me.MainTabControl)
            Me.MainTabControl.Dock = DockStyle.Fill
            idx = .Panels.Add(pnlView)

            pnlView = New C1.Win.C1Command.C1NavBarPanel
            pnlView.Name = "pnlDataTimeline"
            pnlView.Button.Text = FormResources.MainResources.GetString("pnlDataTimeline")
            pnlView.Button.Image = FormResources.ImageResources.img24.Images("img_Timeline")
            pnlView.Button.SmallImage = FormResources.ImageResources.img16.Images("img_Timeline")
            pnlView.Controls.Add(Me.PanelData)
            Me.PanelData.Dock = DockStyle.Fill
            idx = .Panels.Add(pnlView)

            pnlView = New C1.Win.C1Command.C1NavBarPanel
            pnlView.Name = "pnlDataChart"
            ' The caption comes from the "pnlChart" resource key, not from "pnlDataChart", so the
            ' resource key and the panel name differ here.
            pnlView.Button.Text = FormResources.MainResources.GetString("pnlChart")
            pnlView.Button.Image = FormResources.ImageResources.img24.Images("img_Plot")
            pnlView.Button.SmallImage = FormResources.ImageResources.img16.Images("img_Plot")
            pnlView.Controls.Add(Me.ButtonPanel)
            Me.ButtonPanel.Dock = DockStyle.Fill
            idx = .Panels.Add(pnlView)

            pnlView = New C1.Win.C1Command.C1NavBarPanel
            pnlView.Name = "pnlDataMapView"
            pnlView.Button.Text = FormResources.MainResources.GetString("pnlDataMapView")
            pnlView.Button.Image = FormResources.ImageResources.imgStd32.Images("imgMap")
            pnlView.Button.SmallImage = FormResources.ImageResources.imgStd16.Images("imgMap")
            pnlView.Controls.Add(Me.PropertyEditor)
            Me.PropertyEditor.Dock = DockStyle.Fill
            .Panels.Add(pnlView)

            pnlView = New C1.Win.C1Command.C1NavBarPanel
            pnlView.Name = "pnlDataPictureView"
            pnlView.Button.Text = FormResources.MainResources.GetString("pnlDataPictureView")
            pnlView.Button.Image = FormResources.ImageResources.imgStd32.Images("imgImage")
            pnlView.Button.SmallImage = FormResources.ImageResources.imgStd16.Images("imgImage")
            pnlView.Controls.Add(Me.GridPanel)
            Me.GridPanel.Dock = DockStyle.Fill
            .Panels.Add(pnlView)

            ' One button is shown in the stack area. SelectedButtonIndex 0 opens the tree panel,
            ' because the tree panel was added first.
            .StackButtonCount = 1
            .SelectedButtonIndex = 0
        End With

        With Me.ToolBar
            ' This Items.Add overload builds a button from the text, image and click handler in
            ' one call, so these two buttons keep the default display style and have no tooltip
            ' set.
            .Items.Add(FormResources.MainResources.GetString("cmdColumnsUncheckAll"), FormResources.ImageResources.img16.Images("img_UncheckAll"), AddressOf UncheckAllColumns)
            Dim i As ToolStripItem = .Items.Add(FormResources.MainResources.GetString("cmdColumnsCheckAll"), FormResources.ImageResources.img16.Images("img_Plot"), AddressOf CheckAllColumns)
        End With

        With Me.MainToolStrip
            Dim b As ToolStripButton
            'Refresh
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdDataIdentityOpen"), FormResources.ImageResources.imgStd16.Images("cmdDataIdentityOpen"), AddressOf OnGridStateRefresh)
            b.ToolTipText = FormResources.MainResources.GetString("cmdDataIdentityOpen")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(b)
            'Properties
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdDataPropertiesOpen"), FormResources.ImageResources.imgStd16.Images("img_DataView"), AddressOf HideNullRowDataChanged, "cmdDataPropertiesOpen")
            b.ToolTipText = FormResources.MainResources.GetString("cmdDataPropertiesOpen")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            b.CheckOnClick = True
            .Items.Add(b)
            'Inventory
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdDataInventoryOpen"), FormResources.ImageResources.imgStd16.Images("imgDataView"), AddressOf RowDataWordWrapChanged, "cmdDataInventoryOpen")
            b.ToolTipText = FormResources.MainResources.GetString("cmdDataInventoryOpen")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            b.CheckOnClick = True
            .Items.Add(b)
        End With

        With Me.ToolStrip_Data_Structure
            ' The expression buttons are image-only, and each one repeats its localized caption as
            ' the tooltip so the command can still be identified. The indexes returned from
            ' Items.Add are stored in locals but not used later in this method.
            Dim b As ToolStripButton = New ToolStripButton(FormResources.MainResources.GetString("cmdExpressionAdd"), FormResources.ImageResources.imgStd16.Images("imgExpressionAdd"), AddressOf AddExpression)
            b.ToolTipText = FormResources.MainResources.GetString("cmdExpressionAdd")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim i0 As Integer = .Items.Add(b)
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdExpressionRemove"), FormResources.ImageResources.imgStd16.Images("imgExpressionRemove"), AddressOf RemoveExpression)
            b.ToolTipText = FormResources.MainResources.GetString("cmdExpressionRemove")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(b)
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdExpressionClearAll"), FormResources.ImageResources.imgStd16.Images("imgClearAll"), AddressOf ClearAllClick)
            b.ToolTipText = FormResources.MainResources.GetString("cmdExpressionClearAll")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim iC As Integer = .Items.Add(b)
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdExpressionReset"), FormResources.ImageResources.imgStd16.Images("imgReset"), AddressOf ResetExpressionsClick)
            b.ToolTipText = FormResources.MainResources.GetString("cmdExpressionReset")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim iR As Integer = .Items.Add(b)
            ' Separators split the strip into three groups: add, remove, clear and reset; rename,
            ' move up and move down; and validate.
            Dim iS1 As Integer = .Items.Add(New ToolStripSeparator)
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdNodeRename"), FormResources.ImageResources.imgStd16.Images("imgRename"), AddressOf RenameNodeClick)
            b.ToolTipText = FormResources.MainResources.GetString("cmdNodeRename")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim [iN] As Integer = .Items.Add(b)
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdMoveUp"), FormResources.ImageResources.imgStd16.Images("imgMoveUp"), AddressOf MoveUpClick)
            b.ToolTipText = FormResources.MainResources.GetString("cmdMoveUp")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(b)
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdMoveDown"), FormResources.ImageResources.imgStd16.Images("imgMoveDown"), AddressOf MoveDownClick)
            b.ToolTipText = FormResources.MainResources.GetString("cmdMoveDown")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim iD As Integer = .Items.Add(b)
            Dim iS2 As Integer = .Items.Add(New ToolStripSeparator)
            '------------------------------------------------------------------------
            b = New ToolStripButton(FormResources.MainResources.GetString("cmdExpressionValidate"), FormResources.ImageResources.imgStd16.Images("imgValidate"), AddressOf ValidateExpressionClick)
            b.ToolTipText = FormResources.MainResources.GetString("cmdExpressionValidate")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(b)
        End With

        With Me.ExpressionToolStrip
            Dim b As ToolStripButton = New ToolStripButton(FormResources.MainResources.GetString("cmdExpressionNameClear"), FormResources.ImageResources.imgStd16.Images("cmdExpressionNameClear"), AddressOf ClearExpressionName)
            ' The tooltip uses a separate resource key, "ttExpressionNameClear", rather than the
            ' caption key, unlike the buttons in the other strips.
            b.ToolTipText = FormResources.MainResources.GetString("ttExpressionNameClear")
            b.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim iE As Integer = .Items.Add(b)
        End With

    End Sub


    Private Sub BuildRibbonItems()
        With Me.StatusBar
            'Database Name
            Dim ttxt As C1.Win.C1Ribbon.RibbonLabel
            ' The database-name label starts with empty text and is the only item placed in the
            ' left pane.
            ttxt = New C1.Win.C1Ribbon.RibbonLabel
            ttxt.Text = ""
            ttxt.Name = "lblDatabaseNameX"
            Dim iLeft As Integer = .LeftPaneItems.Add(ttxt)

            'Combo
            Me.ColsComboBox.Name = Compare.StringLookup.GetString(54439)
            Me.ColsComboBox.Label = FormResources.MainResources.GetString("lblDataPivotZoom")
            ' DropDownList style lets the user pick only from the listed items, with no free text.
            Me.ColsComboBox.DropDownStyle = Global.C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
            Me.ColsComboBox.TextBox.AutoSize = True
            Me.ColsComboBox.TextAreaWidth = 200
            ' Items go into RightPaneItems in the order they are added here: the combo, a
            ' separator, the row box, a separator, an empty label, a separator, and the info
            ' label.
            Dim iCombo As Integer = .RightPaneItems.Add(Me.ColsComboBox)
            'Separator
            Dim iSep1 As Integer = .RightPaneItems.Add(New C1.Win.C1Ribbon.RibbonSeparator)
            'Show Row Numbers in Table
            Me.RowNumberBox.Name = Compare.StringLookup.GetString(54475)
            Me.RowNumberBox.Label = FormResources.MainResources.GetString("lblDataTreeRowAutoExpand")
            Me.RowNumberBox.TextAreaWidth = 50
            ' This sets the row box's lower bound to 1, so the box cannot be set to zero or to a
            ' negative value.
            Me.RowNumberBox.Minimum = 1
            Dim iRow As Integer = .RightPaneItems.Add(Me.RowNumberBox)
            'Separator
            Dim iSep2 As Integer = .RightPaneItems.Add(New C1.Win.C1Ribbon.RibbonSeparator)

            ttxt = New C1.Win.C1Ribbon.RibbonLabel
            ' This label has a name but no text assignment. It sits between two separators.
            ttxt.Name = "lblEmpty"
            .RightPaneItems.Add(ttxt)
            'Separator
            Dim iSep3 As Integer = .RightPaneItems.Add(New C1.Win.C1Ribbon.RibbonSeparator)

            'Database Info
            ttxt = New C1.Win.C1Ribbon.RibbonLabel
            ttxt.Text = ""
            ttxt.Name = "lblDatabaseInfo"
            Dim iInfo As Integer = .RightPaneItems.Add(ttxt)
        End With
    End Sub

    Friend Sub ResetDataControls()
        ' A new settings object replaces the old one instead of being reset in place. Code that
        ' still holds a reference to the previous object will not see these defaults.
        _dataSettings = New TALBETOR.DataSettings
        With _dataSettings
            .SelectedTable = Nothing
            .TreeValueDisplayOption = TALBETOR.TreeValueDisplayEnum.ValueOnly
            .DataTreeAutoExpandCols = False
            .DataTreeColSortParam = TALBETOR.DataTreeColSortParamEnum.Name
            .DataTreeSortCols = TALBETOR.SortDirectionEnum.Ascending
            .DataTreeSortValues = TALBETOR.SortDirectionEnum.Ascending
            .DataTreeDateOnly = False
            .DataLoadManual = False
            .AutoSizeColumnsOnLoad = False
            .HideRowDataNullValues = False
            .RowDataWordWrap = False
        End With
        ' Clearing the connect string and marking the source invalid means later code must set up
        ' a source again before the tree or grid can show data.
        _treeConnectString = ""
        _isSourceValid = False
        ' The data binding is removed before Clear, so the grid's emptied state does not depend on
        ' the old source.
        Me.DataGrid.DataSource = Nothing
        Me.DataGrid.Clear()
        Me.SearchBox.Text = ""
        ' The input box gets the localized prompt text again, and the edited flag is reset next to
        ' it so the prompt counts as unedited.
        Me.InputBox.Text = FormResources.MainResources.GetString("txtInputPrompt")
        _isSqlTextEdited = False
        ' DataControlMode is not assigned in the block above, so whether this branch runs depends
        ' on the value the new DataSettings object starts with. If the mode is anything other than
        ' Internal, the tree, data-source mode and view are left as they were.
        If _dataSettings.DataControlMode = TALBETOR.DataSourceModeEnum.Internal Then
            Me.DataSourcesControl.DataSourceMode = _dataSettings.DataControlMode
            Me.NavigationTree.Nodes.Clear()
            Me.NavigationTree.HideSelection = True
            ' The first argument of Nodes.Add is the node's key, and the last two set the image
            ' keys for its normal and selected states. After the Clear, this root is the only
            ' node, which is why it is reached as Nodes(0) below.
            Dim rootNode As TreeNode = Me.NavigationTree.Nodes.Add("nodDataRoot", FormResources.MainResources.GetString("nodDataRoot"), "imgDatabase", "imgDatabase")
            Me.NavigationTree.Nodes(0).Name = "nodDataRoot"
            Me.NavigationTree.Nodes(0).Tag = "nodDataRoot"
            ' The view switch and button selection happen only once the window handle exists. A
            ' call made before the control is created resets data and tree but leaves the view
            ' alone.
            If Me.IsHandleCreated Then
                Me.SwitchView("viewData")
                ' Index 0 is the tree panel because BuildNavBarAndToolStrips adds it first.
                Me.NavigationBar.SelectedButtonIndex = 0
            End If
        End If
    End Sub

End Class
End Namespace
