Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports Selvirix

' The grid's tools on a table loaded in a data tab from MariaDB: each test opens a data
' tab from its application-menu item, connects the test database, selects the customers table
' node (the tab's worker loads it) and then uses the tool as the user does: the ribbon command the
' Data Explorer tab dispatches to, or the buttons, boxes and trees of the tab's own panels.
Public Class GridToolsTests
    Inherits DataTabTests

    Public Sub New()
        Connect()
    End Sub

    ' Connects the test database through the connection editor's Save button.
    Private Sub Connect()
        Assert.Empty(Ui.Boxes(Sub() Ui.FillMySql(_data.DataSourcesControl)))
    End Sub

    Private ReadOnly Property Grid As C1FlexGrid
        Get
            Return _data.DataGrid
        End Get
    End Property

    Private Shared Function TableNode(nodes As TreeNodeCollection, name As String) As TreeNode
        For Each n As TreeNode In nodes
            If TypeOf n.Tag Is CDataTable AndAlso n.Text = name Then Return n
            Dim found = TableNode(n.Nodes, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' Selects the table's node in the source tree; the tab's worker loads it into the grid.
    Private Sub Open(Optional name As String = "customers")
        Assert.Empty(Pick(TableNode(_data.NavigationTree.Nodes, name)))
        Assert.Equal(name, _data.Settings.SelectedTable.TableName)
    End Sub

    ' Selects the node as the user clicks it, and waits for a load it starts.
    ' The data column's values, top to bottom, of the grid rows the user sees.
    Private Function Shown(column As String) As String()
        Dim c = Grid.Cols(column).Index
        Return Enumerable.Range(Grid.Rows.Fixed, Grid.Rows.Count - Grid.Rows.Fixed).Where(Function(r) Grid.Rows(r).Visible).Select(Function(r) Grid.GetDataDisplay(r, c)).ToArray()
    End Function

    ' Clicks a command button of the Data Explorer ribbon tab.
    Private Sub Command(id As Integer)
        Ui.Click(_main.MainRibbon, StringLookup.GetString(id))
    End Sub

    ' Clicks a toggle of the Data Explorer ribbon tab until it shows the given state.
    Private Sub Toggle(id As Integer, pressed As Boolean)
        Dim item = CType(Ui.RibbonItem(_main.MainRibbon, StringLookup.GetString(id)), C1.Win.C1Ribbon.RibbonToggleButton)
        If item.Pressed <> pressed Then Ui.Click(_main.MainRibbon, StringLookup.GetString(id))
        Assert.Equal(pressed, item.Pressed)
    End Sub

    ' Shows the navigation panel the tab builds under this name (the user clicks its button).
    Private Sub ShowPanel(name As String)
        For i = 0 To 5
            If _data.NavigationBar.Panels(i).Name = name Then _data.NavigationBar.SelectedButtonIndex = i
        Next
        Application.DoEvents()
    End Sub

    ' The find panel on the cell (row, column) of the grid, searching for text in the current
    ' column only or in all columns, as a substring.
    Private Sub FindPanel(text As String, row As Integer, column As String, allColumns As Boolean)
        ShowPanel("pnlTable")
        _data.MainTabControl.SelectedIndex = 0
        Grid.Row = row
        Grid.Col = Grid.Cols(column).Index
        _data.FormatCombo.SelectedIndex = If(allColumns, 0, 1)
        _data.AutoSaveCheck.Checked = True
        _data.FilterComboBox.Text = text
    End Sub

    Private Function Marked(column As String) As String()
        Dim c = Grid.Cols(column).Index
        Return Enumerable.Range(1, Grid.Rows.Count - 1).Where(Function(r) Grid.GetCellStyleDisplay(r, c).BackColor = _data.ColorPictureBox.BackColor).Select(Function(r) Grid.GetDataDisplay(r, Grid.Cols("name").Index)).ToArray()
    End Function

    <Fact>
    Public Sub ColumnFilter_HidesRows_RemoveFilterShowsThemAgain()
        Open()
        Assert.True(Grid.AllowFiltering)
        Dim filter As New ColumnFilter()
        filter.ConditionFilter.Condition1.Operator = ConditionOperator.Equals
        filter.ConditionFilter.Condition1.Parameter = "Oslo"
        ' What the header's filter editor does: it sets the column's filter, the grid filters its
        ' rows and raises AfterFilter.
        Assert.Empty(Ui.Boxes(Sub() Grid.Cols("city").Filter = filter))
        Assert.Equal({"Ann", "Dee"}, Shown("name"))
        Assert.Empty(Ui.Boxes(Sub() Command(30302)))
        Assert.Equal({"Ann", "Bob", "Cid", "Dee", "Eve"}, Shown("name"))
    End Sub

    <Fact>
    Public Sub FindPanelFilter_KeepsRowsWithAMatch_InOneOrAllColumns()
        Open()
        FindPanel("o", 1, "city", False)
        Assert.Empty(Ui.Boxes(Sub() _data.HelpButton2.PerformClick()))
        Assert.Equal({"Ann", "Dee", "Eve"}, Shown("name"))
        Assert.Equal("o", _data.FilterComboBox.Items(0))
        ' A second filter narrows the rows left by the first.
        FindPanel("^D", 1, "name", False)
        _data.HelpButton2.PerformClick()
        Assert.Equal({"Dee"}, Shown("name"))
        Command(30302)
        FindPanel("99", 1, "name", True)
        _data.HelpButton2.PerformClick()
        Assert.Equal({"Dee"}, Shown("name"))
    End Sub

    <Fact>
    Public Sub FindNext_MovesToTheNextMatch_WrapsAround_AndSaysWhenThereIsNone()
        Open()
        FindPanel("oslo", 1, "city", False)
        Assert.Empty(Ui.Boxes(Sub() _data.CancelButton.PerformClick()))
        Assert.Equal(4, Grid.Row)
        _data.CancelButton.PerformClick()
        Assert.Equal(1, Grid.Row)
        ' Across all columns the search starts after the cursor cell, in reading order.
        FindPanel("e", 2, "name", True)
        _data.CancelButton.PerformClick()
        Assert.Equal({4, Grid.Cols("name").Index}, {Grid.Row, Grid.Col})
        _data.CaseSensitiveOption.Checked = True
        FindPanel("ROME", 1, "city", False)
        Assert.Contains("ROME", Assert.Single(Ui.Boxes(Sub() _data.CancelButton.PerformClick())))
        Assert.Equal(1, Grid.Row)
        ' Across all columns too, a text found nowhere says so, on find-next and on mark-all.
        FindPanel("ROME", 1, "city", True)
        Assert.Contains("ROME", Assert.Single(Ui.Boxes(Sub() _data.CancelButton.PerformClick())))
        Assert.Contains("ROME", Assert.Single(Ui.Boxes(Sub() _data.BrowseButton.PerformClick())))
        Assert.Equal(1, Grid.Row)
        _data.CaseSensitiveOption.Checked = False
        _data.CancelButton.PerformClick()
        Assert.Equal(5, Grid.Row)
    End Sub

    <Fact>
    Public Sub FindNext_StopsWhenEveryMatchIsInAHiddenRow()
        Open()
        FindPanel("Oslo", 1, "city", False)
        _data.HelpButton2.PerformClick()
        For Each allColumns In {False, True}
            FindPanel("paris", 1, "city", allColumns)
            Assert.Contains("paris", Assert.Single(Ui.Boxes(Sub() _data.CancelButton.PerformClick())))
            Assert.Equal(1, Grid.Row)
        Next
    End Sub

    <Fact>
    Public Sub MarkAll_MarkColour_ClearMarks_Reset_AndCellTextToSearchText()
        Open()
        FindPanel("", 2, "city", False)
        Assert.Empty(Ui.Boxes(Sub() _data.HelpButton.PerformClick()))
        Assert.Equal("Paris", _data.FilterComboBox.Text)
        FindPanel("o", 1, "city", False)
        Assert.Empty(Ui.Boxes(Sub() _data.BrowseButton.PerformClick()))
        Assert.Equal({"Ann", "Dee", "Eve"}, Marked("city"))
        Assert.Empty(Marked("name"))

        ' The colour link opens the colour dialog; the colour chosen there marks the cells.
        Dim seen = Ui.Answer(Sub() Ui.Call_(_data.HelpLinkLabel, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(_data.HelpLinkLabel.Links(0))),
                             Sub(dialog)
                                 _data.ColorPicker.Color = Color.LightGreen
                                 Ui.AllControls(dialog).OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK OrElse b.Text = "OK").PerformClick()
                             End Sub)
        Assert.NotEmpty(seen)
        Assert.Equal(Color.LightGreen.ToArgb(), _data.ColorPictureBox.BackColor.ToArgb())
        Assert.Equal({"Ann", "Dee", "Eve"}, Marked("city"))

        Assert.Empty(Ui.Boxes(Sub() _data.ExportButton.PerformClick()))
        Assert.Empty(Marked("city"))

        _data.BrowseButton.PerformClick()
        ' The reset button is hidden by the tab's start-up (ApplyButton.Visible = False): its handler.
        Assert.Empty(Ui.Boxes(Sub() Ui.Call_(_data, "OnResetClick", _data.ApplyButton, EventArgs.Empty)))
        Assert.Empty(Marked("city"))
        Assert.Equal({"", "1"}, {_data.FilterComboBox.Text, _data.FormatCombo.SelectedIndex.ToString()})
        Assert.False(_data.AutoSaveCheck.Checked)
    End Sub

    Private Sub Type(text As String)
        For Each ch In text
            Ui.Call_(Grid, "OnKeyPress", New KeyPressEventArgs(ch))
        Next
    End Sub

    <Fact>
    Public Sub QuickSearch_TypingMovesToTheRow_AndThePauseStartsANewSearch()
        Open()
        ShowPanel("pnlTable")
        _data.MainTabControl.SelectedIndex = 1
        _data.SortComboBox.SelectedIndex = 2
        _data.ZoomTrackBar.Value = 1
        Assert.Equal(AutoSearchEnum.FromTop, Grid.AutoSearch)
        Assert.Equal(1.0, Grid.AutoSearchDelay)
        Grid.Col = Grid.Cols("name").Index
        Type("de")
        Assert.Equal(4, Grid.Row)
        Threading.Thread.Sleep(1200)
        Type("b")
        Assert.Equal(2, Grid.Row)
        _data.SortComboBox.SelectedIndex = 0
        Type("e")
        Assert.Equal(2, Grid.Row)
    End Sub

    <Fact>
    Public Sub GoToColumnAndRow_FromTheStatusBar()
        Open()
        Dim columns = CType(_data.StatusBar.RightPaneItems(Compare.StringLookup.GetString(54439)), C1.Win.C1Ribbon.RibbonComboBox)
        Dim rowBox = CType(_data.StatusBar.RightPaneItems(Compare.StringLookup.GetString(54475)), C1.Win.C1Ribbon.RibbonNumericBox)
        Assert.Equal({"amount", "city", "id", "joined", "name"}, columns.Items.Cast(Of C1.Win.C1Ribbon.RibbonItem)().Select(Function(i) i.Text).ToArray())
        Assert.Empty(Ui.Boxes(Sub() columns.SelectedIndex = 1))
        Assert.Equal(Grid.Cols("city").Index, Grid.Col)
        Assert.Empty(Ui.Boxes(Sub() rowBox.Value = 3))
        Assert.Equal(3, Grid.Row)
        ' The grid's own moves show in the status bar.
        Grid.Col = Grid.Cols("amount").Index
        Grid.Row = 2
        Assert.Equal({"amount", "2"}, {columns.SelectedItem.Text, rowBox.Value.ToString()})
        ' A hidden row is stepped over in the direction of the last spin click.
        Grid.Rows(3).Visible = False
        Ui.Call_(rowBox, "Spin", 1)
        Assert.Equal({4, 4}, {Grid.Row, CInt(rowBox.Value)})
        Ui.Call_(rowBox, "Spin", -1)
        Assert.Equal({2, 2}, {Grid.Row, CInt(rowBox.Value)})
    End Sub

    Private Function VisibleColumns() As String()
        Return Grid.Cols.Cast(Of Column)().Where(Function(c) c.Visible AndAlso c.Name <> "").Select(Function(c) c.Name).ToArray()
    End Function

    <Fact>
    Public Sub ShowOrHideColumns_CheckAll_UncheckAll()
        Open()
        ShowPanel("pnlDataChart")
        Assert.Equal({"amount", "city", "id", "joined", "name"}, _data.ColumnList.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
        Assert.Empty(Ui.Boxes(Sub() _data.ColumnList.SetItemChecked(1, False)))
        Assert.Equal({"id", "name", "joined", "amount"}, VisibleColumns())
        Assert.Empty(Ui.Boxes(Sub() _data.ToolBar.Items(0).PerformClick()))
        Assert.Empty(VisibleColumns())
        Assert.Empty(Ui.Boxes(Sub() _data.ToolBar.Items(1).PerformClick()))
        Assert.Equal({"id", "name", "city", "joined", "amount"}, VisibleColumns())
    End Sub

    ' The record view: one row per grid column with its caption and the current row's value.
    Private Function Record() As String()
        Dim g = _data.RowDataGrid
        Return Enumerable.Range(1, g.Rows.Count - 1).Where(Function(r) g.Rows(r).Visible).Select(Function(r) g.GetDataDisplay(r, 0) & "=" & g.GetDataDisplay(r, 1)).ToArray()
    End Function

    <Fact>
    Public Sub RowDetails_FollowTheRow_HideNulls_WordWrap_Refresh()
        Open()
        ShowPanel("pnlDataPictureView")
        Grid.Row = 3
        Assert.Equal({"id=3", "name=Cid", "city=", "joined=" & Grid.GetDataDisplay(3, 4), "amount=5.25"}, Record())
        Dim tools = _data.MainToolStrip.Items
        Assert.Empty(Ui.Boxes(Sub() tools(csHideRowDataNullValues).PerformClick()))
        Assert.True(_data.Settings.HideRowDataNullValues)
        Assert.DoesNotContain("city=", Record())
        Assert.Empty(Ui.Boxes(Sub() tools(csRowDataWordWrap).PerformClick()))
        Assert.True(_data.Settings.RowDataWordWrap)
        Assert.True(_data.RowDataGrid.Styles("OpenTxt").WordWrap)
        Assert.Equal(_data.RowDataGrid.Width \ 2, _data.RowDataGrid.Cols(0).Width)
        ' Refresh rebuilds the view from the grid.
        Grid(3, Grid.Cols("name").Index) = "Cyd"
        Assert.Empty(Ui.Boxes(Sub() tools(0).PerformClick()))
        Assert.Contains("name=Cyd", Record())
    End Sub

    ' Edits a property in the property panel as the user does (the grid entry takes the value and
    ' the panel raises PropertyValueChanged).
    Private Sub EditProperty(label As String, value As Object)
        Dim items As New List(Of GridItem) From {CType(Ui.Call_(_data.PropertyEditor, "get_RootGridItem"), GridItem)}
        Dim item As GridItem = Nothing
        While item Is Nothing
            Dim head = items(0)
            items.RemoveAt(0)
            If head.Label = label AndAlso head.GridItemType = GridItemType.Property Then item = head
            items.AddRange(head.GridItems.Cast(Of GridItem)())
        End While
        Ui.Call_(item, "SetValue", value, Nothing)
    End Sub

    <Fact>
    Public Sub ColumnProperties_ShowTheColumnsSchema_AndEditsChangeTheColumn()
        Open()
        Assert.Equal({"id", "name", "city", "joined", "amount"}, _data.Settings.SelectedTable.ColumnSchemas.Select(Function(c) c.ColumnName).ToArray())
        ShowPanel("pnlDataMapView")
        Grid.Col = Grid.Cols("name").Index
        Dim shown = Assert.IsType(Of CColumnSchema)(_data.PropertyEditor.SelectedObject)
        Assert.Equal({"name", "name", "selvirix_test"}, {shown.ColumnName, shown.ColumnCaption, shown.TableSchema})
        Assert.Empty(Ui.Boxes(Sub() EditProperty("Caption", "Customer")))
        Assert.Equal("Customer", Grid.Cols("name").Caption)
        EditProperty("Bold", True)
        Assert.True(Grid.Cols("name").Style.Font.Bold)
        EditProperty("Format", "U")
        Assert.Equal("U", Grid.Cols("name").Format)
        EditProperty("Visible", False)
        Assert.False(Grid.Cols("name").Visible)
        Assert.Equal(Grid.Cols("city").Index, Grid.Col)
        Assert.False(_data.ColumnList.GetItemChecked(_data.ColumnList.Items.IndexOf("name")))
    End Sub

    <Fact>
    Public Sub CellZoom_ShowsTheClickedCellEnlarged_WhileTheToggleIsOn()
        Open()
        Dim zoom = CType(Ui.Field(_data, "_zoomCell"), ZoomCell)
        Dim cell = Grid.GetCellRect(2, Grid.Cols("name").Index)
        Dim click = New MouseEventArgs(MouseButtons.Left, 1, cell.X + 2, cell.Y + 2, 0)
        Ui.Call_(Grid, "OnMouseDown", click)
        Assert.False(zoom.Visible)
        Toggle(29929, True)
        Ui.Call_(Grid, "OnMouseDown", click)
        Assert.True(zoom.Visible)
        Assert.InRange(zoom.Width, CInt(cell.Width * 1.35) - 2, CInt(cell.Width * 1.35) + 2)
        Assert.True(zoom.Bounds.Contains(New Point(cell.X + 2, cell.Y + 2)))
        Toggle(29929, False)
        Assert.False(zoom.Visible)
    End Sub

    <Fact>
    Public Sub RowNumbers_WordWrap_AutoSizeNowAndOnLoad()
        Open()
        Dim widthBefore = Grid.Cols(0).Width
        Toggle(29805, True)
        Assert.True(_data.Settings.ShowRowNumber)
        ' The grid asks the tab for each cell's text as it draws it.
        Dim e = CType(Activator.CreateInstance(GetType(OwnerDrawCellEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {3, 0, Grid.Styles("Normal"), ""}, Nothing), OwnerDrawCellEventArgs)
        Ui.Call_(_data, "DrawCellText", Grid, e)
        Assert.Equal("3", e.Text)
        Assert.True(Grid.Cols(0).Width > widthBefore)

        Toggle(29867, True)
        Assert.True(Grid.Styles("OpenTxt").WordWrap)

        Assert.Equal(-1, Grid.Cols("name").Width)
        Assert.Empty(Ui.Boxes(Sub() Command(29567)))
        Assert.True(Grid.Cols("name").Width > 0)
        Toggle(29709, True)
        Open("customers_b")
        Assert.True(Grid.Cols("name").Width > 0)
    End Sub

    <Fact>
    Public Sub Layouts_SavedWhenTheTableIsLeft_RestoredWhenItOpens_RemoveOneAndAll()
        Open()
        ShowPanel("pnlDataChart")
        _data.ColumnList.SetItemChecked(_data.ColumnList.Items.IndexOf("city"), False)
        Grid.Cols("name").Width = 150
        Open("customers_b")
        Dim saved = _data.Settings.Layouts.Single(Function(l) l.Table = "customers")
        Assert.False(saved.Columns.Single(Function(c) c.Name = "city").Visible)
        Assert.Equal(150, saved.Columns.Single(Function(c) c.Name = "name").Width)
        Assert.Contains("city", VisibleColumns())

        Open()
        Assert.DoesNotContain("city", VisibleColumns())
        Assert.Equal(150, Grid.Cols("name").Width)
        Assert.StartsWith("DeleteLayout :: ", Assert.Single(Ui.AnswerYes(Sub() Command(29284))))
        Assert.Contains("city", VisibleColumns())
        Assert.DoesNotContain(_data.Settings.Layouts, Function(l) l.Table = "customers")
        Assert.Contains(_data.Settings.Layouts, Function(l) l.Table = "customers_b")
        Assert.StartsWith("DeleteLayouts :: ", Assert.Single(Ui.AnswerYes(Sub() Command(29407))))
        Assert.Empty(_data.Settings.Layouts)
    End Sub

    Private ReadOnly Property ExpressionTools As ToolStripItemCollection
        Get
            Return _data.ToolStrip_Data_Structure.Items
        End Get
    End Property

    ' Adds a calculated column from the expression toolbar, names it, and fills its type and
    ' expression in the boxes below the tree.
    Private Function AddExpression(name As String, type As String, expression As String) As TreeNode
        Dim node As TreeNode = Nothing
        Assert.Empty(Ui.Boxes(Sub()
                                  ExpressionTools(0).PerformClick()
                                  node = _data.ExpressionTree.SelectedNode
                                  Rename(node, name)
                                  _data.TypeComboBox.SelectedItem = type
                                  _data.ExpressionNameTextBox.Text = expression
                              End Sub))
        Return node
    End Function

    ' Types the new name into the tree's label editor and ends the edit.
    Private Sub Rename(node As TreeNode, name As String)
        If Not node.IsEditing Then node.BeginEdit()
        Application.DoEvents()
        Ui.AllControls(_data.ExpressionTree).OfType(Of TextBox)().Single().Text = name
        node.EndEdit(False)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CalculatedColumn_TickedAppearsWithItsValues_AndTheToolbarEditsTheList()
        Open()
        ShowPanel("pnlDataTimeline")
        Dim doubled = AddExpression("doubled", "Decimal", "amount * 2")
        Assert.Single(Ui.Boxes(Sub() ExpressionTools(9).PerformClick()))
        Assert.Equal("", CType(doubled.Tag, Expression).ErrorMessage)
        Assert.Empty(Ui.Boxes(Sub() doubled.Checked = True))
        Assert.Equal({"21.00", "40.00", "10.50", "199.98", "0.00"}, Shown("doubled"))
        Assert.Contains(_data.Settings.Expressions.Single(Function(t) t.Table = "customers").Expressions, Function(x) x.Name = "doubled" AndAlso x.Active)
        ' Reopened, the table comes back with its calculated column.
        Open("customers_b")
        Open()
        Assert.Equal({"21.00", "40.00", "10.50", "199.98", "0.00"}, Shown("doubled"))

        ' The function and column menus paste into the expression.
        Dim label = AddExpression("label", "String", "")
        Assert.Empty(Ui.Boxes(Sub()
                                  CType(_data.ExpressionToolStrip.Items(1), ToolStripDropDownButton).DropDownItems.OfType(Of ToolStripComboBox)().Single().SelectedItem = "name"
                                  CType(_data.ExpressionToolStrip.Items(5), ToolStripDropDownButton).DropDown.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Left()").PerformClick()
                                  Assert.Equal("nameLeft()", _data.ExpressionNameTextBox.Text)
                                  _data.ExpressionNameTextBox.Text = "name + '!'"
                                  label.Checked = True
                                  Assert.Equal("Ann!", Shown("label")(0))

                                  ' Move, rename, remove.
                                  ExpressionTools(6).PerformClick()
                                  Assert.Equal({"label", "doubled"}, _data.ExpressionTree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                                  ExpressionTools(7).PerformClick()
                                  Assert.Equal({"doubled", "label"}, _data.ExpressionTree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                                  label.Checked = False
                                  Assert.DoesNotContain("label", VisibleColumns())
                                  Rename(label, "greeting")
                                  Assert.Equal("greeting", CType(label.Tag, Expression).Name)
                                  _data.ExpressionTree.SelectedNode = label
                                  Assert.Empty(Ui.Boxes(Sub() ExpressionTools(1).PerformClick()))
                                  Assert.Equal({"doubled"}, _data.ExpressionTree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                              End Sub))

        ' Another table picked, then the list cleared, each with an entry of two selected.
        AddExpression("tripled", "Decimal", "amount * 3")
        _data.ExpressionTree.SelectedNode = _data.ExpressionTree.Nodes(0)
        Open("customers_b")
        Open()
        Assert.Equal(2, _data.ExpressionTree.Nodes.Count)
        _data.ExpressionTree.SelectedNode = _data.ExpressionTree.Nodes(0)
        ' Clear empties this table's list; reset empties the lists of every table.
        Assert.Single(Ui.AnswerYes(Sub() ExpressionTools(2).PerformClick()))
        Assert.DoesNotContain("doubled", VisibleColumns())
        Assert.Empty(_data.Settings.Expressions.Single(Function(t) t.Table = "customers").Expressions)
        Assert.Single(Ui.AnswerYes(Sub() ExpressionTools(3).PerformClick()))
        Assert.Equal({"customers"}, _data.Settings.Expressions.Select(Function(t) t.Table).ToArray())
    End Sub

    <Fact>
    Public Sub CalculatedColumn_InvalidExpression_EndsInTheValidationMessage()
        Open()
        ShowPanel("pnlDataTimeline")
        Dim broken = AddExpression("broken", "Decimal", "amount *")
        Dim box = Assert.Single(Ui.Boxes(Sub() ExpressionTools(9).PerformClick()))
        Assert.Contains("Syntax error", box)
        Assert.Contains("Syntax error", _data.StatusTextBox2.Text)
        box = Assert.Single(Ui.Boxes(Sub() broken.Checked = True))
        Assert.StartsWith("MNUMSG09120: ", box)
        Assert.False(broken.Checked)
        Assert.DoesNotContain("broken", VisibleColumns())
    End Sub

    <Fact>
    Public Sub Profiles_AddSelectRemove_AndAChosenProfileLoadsOnlyItsColumns()
        Open()
        Dim table = TableNode(_data.NavigationTree.Nodes, "customers")
        Dim profiles = table.Nodes.Cast(Of TreeNode)().Single(Function(n) TypeOf n.Tag Is TableProfiles)
        Assert.Empty(Pick(profiles))
        Assert.True(_data.ResultPanel.Visible)
        Assert.Empty(Ui.Boxes(Sub()
                                  _data.TreeToolStrip.Items(0).PerformClick()
                                  Dim added = _data.DataTree.SelectedNode
                                  Assert.True(added.IsEditing)
                                  Application.DoEvents()
                                  Ui.AllControls(_data.DataTree).OfType(Of TextBox)().Single().Text = "Narrow"
                                  added.EndEdit(False)
                                  _data.ucTablesTreebase.Text = "id, name"
                              End Sub))
        Dim profile = Assert.IsType(Of Profile)(Assert.Single(_data.DataTree.Nodes).Tag)
        Assert.Equal({"Narrow", "id, name"}, {profile.Name, profile.SelectCols})
        Dim chosen = Assert.Single(profiles.Nodes)
        Assert.Equal("Narrow", chosen.Text)

        Assert.Empty(Pick(chosen))
        Assert.Equal("id, name", CType(table.Tag, CDataTable).SelectDefault)
        Assert.Empty(Pick(table))
        Assert.Equal({"id", "name"}, VisibleColumns())

        Assert.Empty(Pick(profiles))
        _data.DataTree.SelectedNode = _data.DataTree.Nodes(0)
        Assert.Empty(Ui.Boxes(Sub() _data.TreeToolStrip.Items(1).PerformClick()))
        Assert.Empty(profiles.Nodes)
        Assert.Equal("NoneLabel", Assert.Single(_data.DataTree.Nodes).Tag)
    End Sub

    <Fact>
    Public Sub Sort_AscendingDescendingRemoveAndOverSeveralColumns()
        Open()
        Dim view = CType(Grid.DataSource, DataTable).DefaultView
        Grid.Col = Grid.Cols("name").Index
        Assert.Empty(Ui.Boxes(Sub() Command(30166)))
        Assert.Equal("name desc", view.Sort)
        Assert.Equal({"Eve", "Dee", "Cid", "Bob", "Ann"}, Shown("name"))

        Toggle(30014, True)
        Assert.True(_data.Settings.MultiColumnSort)
        Assert.Empty(Ui.Boxes(Sub() Command(30242)))
        Assert.Equal("", view.Sort)
        Grid.Col = Grid.Cols("city").Index
        Command(30094)
        Grid.Col = Grid.Cols("amount").Index
        Command(30166)
        Assert.Equal("city asc, amount desc", view.Sort)
        Assert.Equal("city Asc then amount Desc", _data.Settings.SelectedTable.DisplayOrderByCustom)
        Assert.Equal({"Cid", "Dee", "Ann", "Bob", "Eve"}, Shown("name"))

        Command(30242)
        Assert.Equal({"Ann", "Bob", "Cid", "Dee", "Eve"}, Shown("name"))
    End Sub
End Class
