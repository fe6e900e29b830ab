' Sets up the data user control when it first loads, then hands off to the class's other setup
' routines. It fills captions from the shared resource strings and configures the table grid and
' the row data grid. It subscribes this class's setters to the change events that `_dataSettings`
' and the data sources control raise. It assigns default option values to `_dataSettings` and
' fills the combo boxes and trees. The order matters: the tool strips must be built before their
' button states are read as defaults, and the closing setup calls run after every default has been
' assigned.
Option Explicit On
Option Strict On

Imports TALBETOR
Imports C1.Win.C1FlexGrid
Imports System.Text
Imports TALBETOR.General
Imports System.Drawing.Printing

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These controls are declared `WithEvents`, so `Handles` clauses elsewhere in the class can
    ''' bind to their events.
    ''' </summary>
    Friend WithEvents SourcePanel As System.Windows.Forms.Panel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseIconPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HelpButton2 As System.Windows.Forms.Button
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusLabel3 As System.Windows.Forms.Label
    Friend WithEvents BackgroundPanel As System.Windows.Forms.Panel
    Friend WithEvents NoticeLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents StatusTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ExpressionTree As System.Windows.Forms.TreeView
    Friend WithEvents ResultPanel As System.Windows.Forms.Panel
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents ProcessIconPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents EditorSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents InputBox As System.Windows.Forms.TextBox

#Region "Form - Initialize"

    'Sets the captions, images, grid settings and data option defaults of the control
    Private Sub ucData_Load() Handles MyBase.Load

        ' Tab captions are set by index, so `MainTabControl` needs at least two pages or this line
        ' throws `ArgumentOutOfRangeException`.
        MainTabControl.TabPages(0).Text = FormResources.MainResources.GetString("TableInfo")
        MainTabControl.TabPages(1).Text = FormResources.MainResources.GetString("TableValues")

        InfoLabel.Text = FormResources.MainResources.GetString("TableStructure") & " " & _
            FormResources.MainResources.GetString("ForTable") & "..."

        FormatLabel.Text = FormResources.MainResources.GetString("Field") & ": "

        OptionsGroup.Text = FormResources.MainResources.GetString("TableColwiseFilter")

        AutoSaveCheck.Text = FormResources.MainResources.GetString("SearchInSubString")
        SecondOptionCheckBox.Text = FormResources.MainResources.GetString("RemoveOtherFilters")
        CaseSensitiveOption.Text = FormResources.MainResources.GetString("SortAppliedDataAsterisk")

        HelpLinkLabel.Text = FormResources.MainResources.GetString("HelpTopics")
        CancelButton.Text = FormResources.MainResources.GetString("Cancel")
        HelpButton2.Text = FormResources.MainResources.GetString("Help")
        BrowseButton.Text = FormResources.MainResources.GetString("Browse")
        ApplyButton.Text = FormResources.MainResources.GetString("Apply")
        ExportButton.Text = FormResources.MainResources.GetString("Export")

        CountLabel.Text = FormResources.MainResources.GetString("Rows") & ": "
        ZoomLabel.Text = FormResources.MainResources.GetString("Zoom")

        With DetailsTextBox
            ' The three help paragraphs are joined with two `NewLine`s each, which leaves a blank
            ' line between paragraphs.
            .Text = FormResources.MainResources.GetString("FilterHelpText1") & Environment.NewLine & Environment.NewLine & _
                FormResources.MainResources.GetString("FilterHelpText2") & Environment.NewLine & Environment.NewLine & _
                FormResources.MainResources.GetString("FilterHelpText3")
        End With

        StatusLabel.Text = FormResources.MainResources.GetString("SearchBeginTablesNotLoaded")
        StatusLabel2.Text = FormResources.MainResources.GetString("SearchBeginNoResultsFound")
        NoticeLinkLabel.Text = FormResources.MainResources.GetString("UseLocalFile")
        MessageLabel.Text = FormResources.MainResources.GetString("ConnectToDataSourceMsg")
        MessageLabel.Text = FormResources.MainResources.GetString("ConnectToDataSourceMsg")
        InputBox.Text = FormResources.MainResources.GetString("DataSourceNoActive")
        '
        ApplyButton.Visible = False
        ' The icon is looked up by key in the shared 16-pixel image list, so it comes out blank if
        ' the list has no "Help" entry.
        HelpButton.Image = FormResources.ImageResources.imgStd16.Images("Help")
        '
        With NavigationTree
            .ImageList = FormResources.ImageResources.imgTreeView
            .LabelEdit = False
            .ShowNodeToolTips = True
        End With
        '
        StatusLabel3.TextAlign = ContentAlignment.MiddleLeft
        ' The label is made as tall as the navigation bar's panel header so the two line up.
        StatusLabel3.Height = NavigationBar.PanelHeaderHeight
        DatabaseIconPictureBox.Image = My.Resources.database
        DatabaseIconPictureBox.SizeMode = PictureBoxSizeMode.CenterImage
        ProcessIconPictureBox.Image = My.Resources.database_process

        ' Each option event from `_dataSettings` is routed to a handler in this class. Hiding null
        ' row values goes to `ApplyRowVisibility` instead of a setter named after the option.
        AddHandler DataSourcesControl.ConnectDataSource, AddressOf ApplyDataSource

        AddHandler _dataSettings.SetDataLoadManual, AddressOf SetDataLoadManual

        AddHandler _dataSettings.SetShowRowNumber, AddressOf SetShowRowNumber

        AddHandler _dataSettings.SetTableCellZoom, AddressOf SetTableCellZoom

        AddHandler _dataSettings.SetTableWordWrap, AddressOf SetTableWordWrap

        AddHandler _dataSettings.SetRowDataWordWrap, AddressOf SetRowDataWordWrap

        AddHandler _dataSettings.SetHideRowDataNullValues, AddressOf ApplyRowVisibility

        AddHandler _dataSettings.SetClipboardCopyMode, AddressOf SetClipboardCopyMode

        'Set up the table data grid
        With DataGrid
            ' With owner drawing on, the grid raises a draw event for every cell so this class can
            ' paint it. Adding, editing and deleting are all off, which keeps the table a
            ' read-only view that can still be filtered and resized.
            .DrawMode = DrawModeEnum.OwnerDraw
            .AutoResize = False
            .AllowFiltering = True
            .AllowAddNew = False
            .AllowEditing = False
            .AllowFreezing = AllowFreezingEnum.Both
            .AllowDelete = False
            .AllowResizing = AllowResizingEnum.Both
            .AutoClipboard = True
            ' The table grid copies only cell data to the clipboard, while the row data grid below
            ' also copies row headers.
            .ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataOnly
            .VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
            .ShowThemedHeaders = CType(4, ShowThemedHeadersEnum)
            .SubtotalPosition = SubtotalPositionEnum.BelowData
            .ShowSortPosition = ShowSortPositionEnum.None
            .AllowSorting = AllowSortingEnum.None
            ' With `GeneralTop` and word wrap together, multi-line cell text starts at the top of
            ' each cell.
            .Styles("Normal").TextAlign = TextAlignEnum.GeneralTop
            .Styles("Normal").WordWrap = True
            ' The swatch takes its colour from the mark style that the find panel paints with, so
            ' changing the style colour also changes the swatch.
            Dim gridStyle As CellStyle = .Styles.Add(StringTable.StringLookup.GetText(52933))
            gridStyle.BackColor = Color.Coral
            ColorPictureBox.BackColor = gridStyle.BackColor
            gridStyle = .Styles.Add("Apply")
            gridStyle = DataGrid.Styles("Highlight")
        End With

        ' The zoom helper wraps `DataGrid` and is created only after the grid's styles exist. It
        ' is kept in `_zoomCell` for use by the class's other methods.
        _zoomCell = New ZoomCell(DataGrid)

        BuildNavBarAndToolStrips()
        BuildRibbonItems()
        BuildExpressionMenu()

        'Set up the row data grid
        With RowDataGrid
            .Clear(CType(65535, ClearFlags))
            ' `ExtendLastCol` stretches the last column so the row grid fills its whole width.
            .ExtendLastCol = True
            .AllowFreezing = AllowFreezingEnum.None
            .AllowFiltering = True
            .AllowEditing = False
            .AllowResizing = AllowResizingEnum.Both
            .AutoClipboard = True
            .ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        End With

        PropertyEditor.ViewForeColor = Color.FromArgb(0, 0, 1)

        With LoadProgress
            ' With the `Continuous` style, the marquee speed has no visible effect unless the
            ' style is later switched to `Marquee`.
            .Style = ProgressBarStyle.Continuous
            .MarqueeAnimationSpeed = 40
        End With

        HelpLink.Visible = False
        LogoPicture.SizeMode = PictureBoxSizeMode.CenterImage
        '
        SourcePanel.Dock = DockStyle.Fill
        ContentPanel.Dock = DockStyle.Fill
        EditorSplitContainer.Dock = DockStyle.Fill
        ResultPanel.Dock = DockStyle.Fill
        ContentPanel.Visible = False
        BackgroundPanel.Visible = False
        ResultPanel.Visible = False
        ' Keeps the tree pane at least 32 pixels wide when the splitter is dragged.
        MainSplitContainer.Panel1MinSize = 32
        BackgroundPanel.BackgroundImageLayout = ImageLayout.Center
        NoticeLinkLabel.BackColor = Color.Transparent
        StatusLabel2.BackColor = Color.Transparent

        'Data option defaults
        With _dataSettings

            ' Records the splitter position as it stands at load time into the settings.
            .TreeSplitDistance = MainSplitContainer.SplitterDistance

            .TreeValueDisplayOption = TALBETOR.TreeValueDisplayEnum.ValueOnly
            .DataTreeAutoExpandCols = False
            .DataTreeColSortParam = TALBETOR.DataTreeColSortParamEnum.Position
            .DataTreeSortCols = TALBETOR.SortDirectionEnum.Ascending
            .DataTreeSortValues = TALBETOR.SortDirectionEnum.Ascending
            .DataTreeDateOnly = False

            .DataLoadManual = False

            ' Automatic column sizing on load is off, which matches the table grid's `AutoResize =
            ' False` above.
            .AutoSizeColumnsOnLoad = False
            ' These defaults are read from the toolbar buttons, so BuildNavBarAndToolStrips must
            ' already have added the items named csHideRowDataNullValues and csRowDataWordWrap.
            .HideRowDataNullValues = CType(MainToolStrip.Items(csHideRowDataNullValues), ToolStripButton).Checked
            .RowDataWordWrap = CType(MainToolStrip.Items(csRowDataWordWrap), ToolStripButton).Checked

        End With
        '
        With FormatCombo
            ' The list is cleared first so it holds exactly two entries. Index 1, the entry that
            ' includes values, becomes the default.
            .Items.Clear()
            Dim idxNameOnly As Int32 = .Items.Add(FormResources.MainResources.GetString("SearchFieldNameOnly"))
            .Items.Add(FormResources.MainResources.GetString("SearchFieldIncludesValue"))
            .SelectedIndex = 1
        End With
        '
        With SortComboBox
            ' Three comparison choices are listed, and index 0 (equals) is selected by default.
            .Items.Clear()
            Dim I As Int32 = .Items.Add(FormResources.MainResources.GetString("FilterEquals"))
            Dim idxLT As Int32 = .Items.Add(FormResources.MainResources.GetString("FilterLessThan"))
            .Items.Add(FormResources.MainResources.GetString("FilterGreaterThan"))
            .SelectedIndex = 0
        End With
        '
        With ZoomTrackBar
            ' The value must lie between the track bar's `Minimum` and `Maximum`, or setting it
            ' throws `ArgumentOutOfRangeException`.
            .Value = 2
        End With
        '
        _components = New System.ComponentModel.Container()
        _toolTip = New System.Windows.Forms.ToolTip(_components)

        ' Only `Internal` mode switches to the "Data" view and passes the mode on to the data
        ' sources control. Only in that mode is the navigation tree reset to a single "AllTables"
        ' root; in any other mode the tree keeps whatever nodes it already had.
        If _dataSettings.DataControlMode = TALBETOR.DataSourceModeEnum.Internal Then

            Me.SwitchView("Data")
            DataSourcesControl.DataSourceMode = _dataSettings.DataControlMode

            NavigationTree.Nodes.Clear()
            ' `HideSelection` hides the selected node's highlight whenever the tree loses focus.
            NavigationTree.HideSelection = True

            NavigationTree.Nodes.Add("AllTables", FormResources.MainResources.GetString("AllTables"), "TableCommon", "TableCommon")
            ' `Nodes.Add` already set the key to "AllTables"; the `Name` and `Tag` get the same
            ' string, so code can find the root either way.
            NavigationTree.Nodes(0).Name = "AllTables"
            NavigationTree.Nodes(0).Tag = "AllTables"

        End If

        With ExpressionTree
            .Nodes.Clear()
            .ImageList = FormResources.ImageResources.imgTreeView
            .ShowNodeToolTips = True
            .ShowLines = False
            .HideSelection = True
            ' The tree always starts with one root whose `Tag` is "Expressions". Lines are turned
            ' off because the tree begins flat under that root.
            Dim node As TreeNode = ExpressionTree.Nodes.Add("Expressions", FormResources.MainResources.GetString("Expressions"), "Expression", "Expression")
            node.Tag = "Expressions"
        End With

        StatusTextBox2.Text = FormResources.MainResources.GetString("StringContains")

        With TypeComboBox.Items
            ' The list holds fourteen fixed .NET type names, and each item's index follows the
            ' order of the calls below. No item is selected, so `SelectedIndex` stays -1 after
            ' `Clear`.
            .Clear()
            Dim idxString As Int32 = .Add("String")
            Dim idxBoolean As Int32 = .Add("Boolean")
            Dim idxByte As Int32 = .Add("Byte")
            .Add("Int16")
            .Add("Int32")
            Dim idxInt64 As Int32 = .Add("Int64")
            Dim idxSingle As Int32 = .Add("Single")
            Dim idxDouble As Int32 = .Add("Double")
            Dim idxDecimal As Int32 = .Add("Decimal")
            .Add("DateTime")
            Dim idxChar As Int32 = .Add("Char")
            .Add("Guid")
            Dim idxObject As Int32 = .Add("Object")
            Dim idxTimeSpan As Int32 = .Add("TimeSpan")
        End With

        ' These run last, after every control setting and option default above has been assigned,
        ' with `CopyDataSettings` as the final step.
        InitializeMainToolStrip()
        InitializeTreeToolStrip()
        ApplyVisualStyle()
        CopyDataSettings()

    End Sub

#End Region

End Class
End Namespace
