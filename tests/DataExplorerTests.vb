Imports Selvirix

' The data explorer inside a data tab as the program creates it: each test opens a data
' tab from its application-menu item and uses its connection editor, source tree, grid, SQL editor,
' ribbon and export dialog as the user does, against the MariaDB test database.
Public Class DataExplorerTests
    Inherits DataTabTests

    Private ReadOnly Property Editor As ucDataSources
        Get
            Return _data.DataSourcesControl
        End Get
    End Property

#Region "Helpers"
    Private Sub ChooseType(type As DataSourceTypeEnum)
        Editor.DataSourceList.SelectedItem = Editor.DataSourceList.Items.Cast(Of ucDataSources.DataSourceItem)().First(Function(i) i.DataSourceType = type)
    End Sub

    Private Sub EditorButton(id As Integer)
        Editor.ActionToolStrip.Items(Compare.StringLookup.GetString(id)).PerformClick()
    End Sub

    ' Fills the MySQL fields (server, database, user, password) and clicks the editor's button.
    Private Function MySql(button As Integer, Optional server As String = "127.0.0.1", Optional database As String = "selvirix_test", Optional password As String = "selvirix") As List(Of String)
        Return Ui.Boxes(Sub() Ui.FillMySql(Editor, button, server, database, password))
    End Function

    ' Connects the test database through the editor's Save button.
    Private Sub Connect()
        Assert.Empty(MySql(72534))
    End Sub

    Private Function Node(match As Func(Of TreeNode, Boolean), Optional nodes As TreeNodeCollection = Nothing) As TreeNode
        For Each n As TreeNode In If(nodes, _data.NavigationTree.Nodes)
            If match(n) Then Return n
            Dim found = Node(match, n.Nodes)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function TableNode(name As String) As TreeNode
        Return Node(Function(n) n.Text = name AndAlso TypeOf n.Tag Is CDataTable)
    End Function

    ' Selects the node as the user clicks it, and waits for a load it starts.
    Private Function Click(button As Control) As List(Of String)
        Return Ui.Boxes(Sub()
                            Ui.Call_(button, "OnClick", EventArgs.Empty)
                            Ui.Pump(Function() Not _data.IsLoading)
                        End Sub)
    End Function

    ' The values of one grid column, top to bottom.
    Private Function Column(name As String) As String()
        Dim g = _data.DataGrid
        Dim c = g.Cols(name).Index
        Return Enumerable.Range(g.Rows.Fixed, g.Rows.Count - g.Rows.Fixed).Select(Function(r) g.GetDataDisplay(r, c)).ToArray()
    End Function

    Private Function Tool(id As Integer) As ToolStripItem
        Return _data.MainToolStrip2.Items(Compare.StringLookup.GetString(id))
    End Function

    Private Sub KeyDown(target As Control, keys As Keys)
        Ui.Call_(target, "OnKeyDown", New KeyEventArgs(keys))
    End Sub

    ' Chooses the file in a file dialog the program opened, as the user types it and clicks Open.
    Private Shared Sub PickFile(f As Form, path As String)
        Dim label = Ui.AllControls(f).OfType(Of Label)().First(Function(x) x.Text = "File name:")
        Ui.AllControls(f).Where(Function(x) x.GetType() Is GetType(ComboBox)).OrderBy(Function(x) Math.Abs(x.Top - label.Top)).First().Text = path
        Ui.AllControls(f).OfType(Of Button)().First(Function(x) x.Text = "Open").PerformClick()
    End Sub

#End Region

    ' ucData's Load (ucData_Load) builds the tab; the editor offers Save, Test and Reset;
    ' each source type shows its own fields, and the custom kind its two connection types.
    <Fact>
    Public Sub Load_BuildsTheTab_AndEachSourceTypeShowsItsFields()
        Assert.Equal("TableInfo", _data.MainTabControl.TabPages(0).Text)
        Assert.Equal("pnlDataTreeView", _data.NavigationBar.Panels(0).Name)
        Assert.Equal({"72534", "", "72549", "9536"}, Editor.ActionToolStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Name).ToArray())
        Dim shown = Function() {Editor.DetailPanel, Editor.ConnectStringPanel, Editor.EditPanel, Editor.OraclePanel, Editor.FilePanel}.Where(Function(p) p.Visible).Select(Function(p) p.Name).ToArray()
        ChooseType(DataSourceTypeEnum.MySQL)
        Assert.Equal({Editor.EditPanel.Name}, shown())
        ChooseType(DataSourceTypeEnum.SQLServer)
        Assert.Equal({Editor.FilePanel.Name}, shown())
        ChooseType(DataSourceTypeEnum.Access)
        Assert.Equal({Editor.DetailPanel.Name}, shown())
        Assert.True(Editor.SecurityPanel.Visible)
        ChooseType(DataSourceTypeEnum.ConnectString)
        Assert.Equal({Editor.ConnectStringPanel.Name}, shown())
        Assert.Equal({ConnectionTypeEnum.OLE, ConnectionTypeEnum.ODBC}, Editor.ConnectionTypeList.Items.Cast(Of ucDataSources.ConnectionTypeItem)().Select(Function(i) i.ConnectionType).ToArray())
    End Sub

    ' Save connects the source to the tab (ConnectDataSource -> ApplyDataSource): the connection
    ' type follows the source type, the tree holds the source, the SQL editor, the schema
    ' collections and the catalogue's tables, and the source's information text is shown.
    <Fact>
    Public Sub Save_ConnectsTheSource_TreeAndInformationText()
        Connect()
        Assert.Equal(ConnectionTypeEnum.MySQL, _data.ActiveSource.ConnectionType)
        Assert.Equal("selvirix@127.0.0.1/selvirix_test", _explorer.DataTabControl.SelectedTab.Text)
        Dim root = _data.NavigationTree.Nodes(0)
        Assert.Same(_data.ActiveSource, root.Tag)
        Assert.IsType(Of CSQLEditor)(root.Nodes(0).Tag)
        Assert.Contains("Columns", root.Nodes(1).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Dim tables = TableNode("customers").Parent.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
        Assert.Equal({"customers", "customers_b", "scratch"}, tables)
        Assert.Equal("PROM_DATASRC_DATASRCTYPE: DSTmysql", _data.StatusTextBox.Lines(0))
        Assert.Contains("PROM_DB_NAME: selvirix_test", _data.StatusTextBox.Lines)
    End Sub

    ' Test (OnValidateClick) reports a good source with the code's message; a wrong password ends
    ' in the provider's message under the code's error text, for Test and for Save.
    <Fact>
    Public Sub Test_ReportsGoodSource_AndWrongPasswordEndsInTheCodesMessage()
        Assert.StartsWith("c0b604c5d91bc5a00912b0b0bdc22b175 :: ", Assert.Single(MySql(72549)))
        Dim test = MySql(72549, password:="wrong")
        Assert.StartsWith("c0b5bd8b53ba251ade5c888554e5f8d4", Assert.Single(test))
        Assert.Contains("Access denied for user 'selvirix'", test(0))
        Dim save = MySql(72534, password:="wrong")
        Assert.StartsWith("c0b0f1879b01a48b6eeef49db67d7b015", Assert.Single(save))
        Assert.Contains("Access denied", save(0))
        Assert.Null(_data.ActiveSource)
    End Sub

    ' An empty server or database name ends in the code's validation messages on those fields;
    ' no connection is tried and nothing is connected.
    <Fact>
    Public Sub EmptyServerOrDatabase_EndsInTheValidationMessages()
        Assert.Empty(MySql(72549, server:="", database:=""))
        Assert.Equal("ERROR1030", Editor.ValidationErrorProvider.GetError(Editor.UserTextBox))
        Assert.Equal("ERROR1031", Editor.ValidationErrorProvider.GetError(Editor.DatabaseTextBox2))
        Assert.Empty(MySql(72534, database:=""))
        Assert.Equal("ERROR1031", Editor.ValidationErrorProvider.GetError(Editor.DatabaseTextBox2))
        Assert.Null(_data.ActiveSource)
    End Sub

    ' Reset empties the type's fields and disconnects the tab.
    <Fact>
    Public Sub Reset_EmptiesTheFieldsAndDisconnects()
        Connect()
        Assert.Empty(Ui.Boxes(Sub() EditorButton(9536)))
        Assert.Equal({"", "", "", ""}, {Editor.UserTextBox.Text, Editor.DatabaseTextBox2.Text, Editor.DatabaseTextBox.Text, Editor.KeyTextBox.Text})
        Assert.Null(_data.ActiveSource)
        Assert.Equal(msSchema, Assert.Single(_data.NavigationTree.Nodes.Cast(Of TreeNode)()).Name)
        Assert.Equal("txtData 1", _explorer.DataTabControl.SelectedTab.Text)
    End Sub

    ' The SQL Server list is joined to GetSQLServerList (SMO); with no server here its error is
    ' reported as the code does. The database list with no server name is emptied without a query.
    <Fact>
    Public Sub SqlServerList_ReportsTheListError()
        ChooseType(DataSourceTypeEnum.SQLServer)
        Dim boxes = Ui.Boxes(Sub() Editor.TestButton.PerformClick())
        Assert.StartsWith("RESID_ERR_GetSQLServerList" & vbCrLf & vbCrLf, Assert.Single(boxes))
        Editor.SqlDatabaseComboBox.Items.Add("old")
        Assert.Empty(Ui.Boxes(Sub() Ui.Call_(Editor.SqlDatabaseComboBox, "OnDropDown", EventArgs.Empty)))
        Assert.Empty(Editor.SqlDatabaseComboBox.Items)
    End Sub

    ' Browse opens the file dialog for the source type; the chosen file goes into the file box,
    ' for a text source the chosen file's folder.
    <Fact>
    Public Sub Browse_PutsTheChosenFileInTheFileBox()
        Dim file = Path.Combine(Path.GetTempPath(), "sales.mdb")
        IO.File.WriteAllText(file, "")
        For Each kind In {(DataSourceTypeEnum.Access, "FileOpen_Token1", file), (DataSourceTypeEnum.Text, "FileOpen_Token5", Path.GetDirectoryName(file))}
            ChooseType(kind.Item1)
            Dim title As String = Nothing
            Dim seen = Ui.Answer(Sub() Editor.SaveButton.PerformClick(),
                                 Sub(f)
                                     title = f.Text
                                     PickFile(f, file)
                                 End Sub)
            Assert.Equal({"dialog: DialogForm"}, seen)
            Assert.Equal(kind.Item2, title)
            Assert.Equal(kind.Item3, Editor.FileNameBox.Text)
        Next
        IO.File.Delete(file)
    End Sub

    ' The remembered file and Oracle database lists fill their boxes when the box gets focus.
    <Fact>
    Public Sub RememberedLists_FillTheBoxes()
        Dim settings = _data.FormResources.ApplicatonSettings.Data
        settings.AccessList = New List(Of String) From {"/data/a.mdb", "/data/b.accdb"}
        settings.OracleDBList = New List(Of String) From {"ORCL", "XE"}
        ChooseType(DataSourceTypeEnum.Access)
        Assert.Empty(Ui.Boxes(Sub() Ui.Call_(Editor.FileNameBox, "OnGotFocus", EventArgs.Empty)))
        Assert.Equal({"/data/a.mdb", "/data/b.accdb"}, Editor.FileNameBox.Items.Cast(Of String)().ToArray())
        ChooseType(DataSourceTypeEnum.Oracle)
        Assert.Empty(Ui.Boxes(Sub() Ui.Call_(Editor.OracleDatabaseComboBox, "OnGotFocus", EventArgs.Empty)))
        Assert.Equal({"ORCL", "XE"}, Editor.OracleDatabaseComboBox.Items.Cast(Of String)().ToArray())
    End Sub

    ' Selecting a table node starts the tab's worker (FetchTableData, ShowProgress,
    ' ApplyLoadedData): the rows show in the grid, the table view and its status label.
    <Fact>
    Public Sub TableNode_LoadsItsRowsIntoTheGrid()
        Connect()
        Assert.Empty(Pick(TableNode("customers")))
        Assert.Equal({"Ann", "Bob", "Cid", "Dee", "Eve"}, Column("name"))
        Assert.Equal("customers", _data.Settings.SelectedTable.TableName)
        Assert.True(_data.DataGrid.Visible)
        Assert.False(_data.SourcePanel.Visible)
        Assert.Equal("Table: selvirix_test.customers", _data.StatusLabel3.Text)
        Assert.Equal(100, _data.LoadProgress.Value)
    End Sub

    ' Cancel, clicked while the table loads, stops the load; the button then offers Load, which
    ' loads the table. (Another session holds a write lock on the table so that the load is still
    ' running when Cancel is clicked.)
    <Fact>
    Public Sub Cancel_StopsTheLoad_AndLoadLoadsAgain()
        Connect()
        Using lock As New System.Data.Odbc.OdbcConnection(DatabaseTests.OdbcConnect)
            lock.Open()
            Dim run = Sub(sql As String) Call New System.Data.Odbc.OdbcCommand(sql, lock).ExecuteNonQuery()
            run("LOCK TABLES customers WRITE")
            Dim boxes = Ui.Boxes(Sub()
                                     _data.NavigationTree.SelectedNode = TableNode("customers")
                                     Ui.Pump(Function() _data.LoadProgress.Value >= 50)
                                     Assert.True(_data.IsLoading)
                                     Assert.Equal("MsgBox_cancel", _data.ActionButton.Text)
                                     _data.ActionButton.PerformClick()
                                     run("UNLOCK TABLES")
                                     Ui.Pump(Function() Not _data.IsLoading)
                                 End Sub)
            Assert.Empty(boxes)
        End Using
        Assert.Null(_data.DataGrid.DataSource)
        Assert.True(_data.ActionButton.Visible)
        Assert.Equal(LBL_LOADALL, _data.ActionButton.Tag)
        Assert.Empty(Click(_data.ActionButton))
        Assert.Equal({"Ann", "Bob", "Cid", "Dee", "Eve"}, Column("name"))
    End Sub

    ' In manual-load mode (ribbon toggle) selecting a table, or Load now on the ribbon, shows the
    ' Load button instead of loading; Load loads the table.
    <Fact>
    Public Sub ManualLoad_LoadsOnlyWhenLoadIsClicked()
        Connect()
        Assert.Empty(Ui.Boxes(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(29120))))
        Assert.True(_data.Settings.DataLoadManual)
        Assert.Empty(Pick(TableNode("customers_b")))
        Assert.Null(_data.DataGrid.DataSource)
        Assert.Equal(LBL_LOADALL, _data.ActionButton.Tag)
        Assert.Empty(Click(_data.ActionButton))
        Assert.Equal({"Ann", "Bobby", "Cid", "Eve", "Fay"}, Column("name"))
        Assert.True(_data.DataGrid.Visible)
        Assert.Empty(Ui.Boxes(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(29048))))
        Assert.False(_data.DataGrid.Visible)
        Assert.True(_data.ActionButton.Visible)
        Assert.Empty(Click(_data.ActionButton))
        Assert.True(_data.DataGrid.Visible)
    End Sub

    ' A schema collection node opens the collection in the grid.
    <Fact>
    Public Sub CollectionNode_OpensTheCollectionInTheGrid()
        Connect()
        Dim collections = Node(Function(n) "MINE/YOUR".Equals(n.Tag)).Nodes
        Assert.Empty(Pick(Node(Function(n) n.Text = "DataTypes", collections)))
        Assert.Contains("VARCHAR", Column("TypeName"))
        Assert.Empty(Pick(Node(Function(n) n.Text = "Databases", collections)))
        Assert.Contains("selvirix_test", Column("database_name"))
        Assert.Equal(DataTableTypeEnum.Metadata, _data.Settings.SelectedTable.DataTableType)
    End Sub

    ' Value tree: a column node lists its values with their counts (LoadColumnValueNodes);
    ' selecting a value opens only its rows, and a value under a value narrows them further.
    <Fact>
    Public Sub ValueTree_ListsValues_AndAValueOpensOnlyItsRows()
        Connect()
        Dim table = TableNode("customers")
        Assert.Empty(Pick(table))
        Dim city = Node(Function(n) n.Text = "city", table.Nodes)
        Assert.Empty(Pick(city))
        Assert.Equal({"(BlankBrackets) (1)", "Oslo (2)", "Paris (1)", "Rome (1)"}, city.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Dim oslo = city.Nodes(1)
        Assert.Empty(Pick(oslo))
        Assert.Equal({"Ann", "Dee"}, Column("name"))
        Dim name = Node(Function(n) n.Text = "name", oslo.Nodes)
        Assert.Empty(Pick(name))
        Assert.Equal({"Ann (1)", "Dee (1)"}, name.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Assert.Empty(Pick(name.Nodes(1)))
        Assert.Equal({"4"}, Column("id"))
        Assert.Empty(Pick(city.Nodes(0)))
        Assert.Equal({"Cid"}, Column("name"))
    End Sub

    ' The tree options from the ribbon (each toggle is pressed from its state after the tab's
    ' defaults: names ascending, values by name ascending with counts): columns by position
    ' descending, values with count and total, by count descending, date only, auto-expand.
    <Fact>
    Public Sub TreeOptions_FromTheRibbon_TakeEffect()
        Connect()
        For Each id In {30370, 30667, 30912, 31170, 31608, 31839, 31366}
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(id))))
        Next
        Dim table = TableNode("customers")
        Assert.Empty(Pick(table))
        Assert.True(table.IsExpanded)
        Assert.Equal({"amount", "joined", "city", "name", "id"}, table.Nodes.Cast(Of TreeNode)().Where(Function(n) TypeOf n.Tag Is CDataColumn).Select(Function(n) n.Text).ToArray())
        Dim city = table.Nodes(2)
        Assert.Empty(Pick(city))
        Assert.Equal({"Oslo (2/5)", "Paris (1/5)", "Rome (1/5)", "(BlankBrackets) (1/5)"}, city.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Dim joined = table.Nodes(1)
        Assert.Empty(Pick(joined))
        Assert.Equal(New DateTime(2021, 3, 10).ToShortDateString() & " (2/5)", joined.Nodes(0).Text)
        Assert.Equal(4, joined.Nodes.Count)
    End Sub

    ' Ctrl+C on a column node, and the ribbon's copy while the tree has the focus, copy the
    ' column's value summary.
    <Fact>
    Public Sub CtrlC_OnAColumnNode_CopiesItsSummary()
        Connect()
        Dim table = TableNode("customers")
        Assert.Empty(Pick(table))
        Dim city = Node(Function(n) n.Text = "city", table.Nodes)
        Assert.Empty(Pick(city))
        Clipboard.SetText("-")
        KeyDown(_data.NavigationTree, Keys.Control Or Keys.C)
        Dim summary = Clipboard.GetText()
        Assert.StartsWith("ColumnDataTypeLabel: customers" & vbCr & "RowCountLabel: 5" & vbCr, summary)
        Assert.Contains("Oslo: 2" & vbCr, summary)
        Clipboard.SetText("-")
        Assert.Empty(Ui.Boxes(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(28808))))
        Assert.Equal(summary, Clipboard.GetText())
    End Sub

    Private Function ToolByText(text As String) As ToolStripItem
        Return _data.MainToolStrip2.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)
    End Function

    ' Types a statement into the SQL editor and runs it with the toolbar's run button.
    Private Function RunSql(sql As String) As List(Of String)
        Return Ui.Boxes(Sub()
                            _data.SearchBox.Text = sql
                            ToolByText("AutoSaveButton").PerformClick()
                            Ui.Pump(Function() Not _data.IsLoading)
                        End Sub)
    End Function

    Private Sub OpenSqlEditor()
        Connect()
        Assert.Empty(Pick(TableNode("customers")))
        Assert.Empty(Pick(Node(Function(n) TypeOf n.Tag Is CSQLEditor)))
        Assert.True(_data.SearchBox.Visible)
    End Sub

    ' SQL editor: a SELECT fills the grid, an UPDATE reports the rows affected, an unknown table
    ' ends in the server's message in the result box.
    <Fact>
    Public Sub SqlEditor_RunsSelectAndUpdate_AndReportsAnUnknownTable()
        OpenSqlEditor()
        Assert.Empty(RunSql("SELECT name FROM customers WHERE city = 'Oslo' ORDER BY id"))
        Assert.Equal({"Ann", "Dee"}, Column("name"))
        Assert.True(_data.DataGrid.Visible)
        Assert.Empty(RunSql("UPDATE scratch SET v = v + 1"))
        Assert.Equal("SQLEditor_Result 2 SQLEditor_Affected_Update_Records", _data.InputBox.Text)
        Assert.Empty(RunSql("SELECT * FROM nosuch"))
        Assert.Contains("Table 'selvirix_test.nosuch' doesn't exist", _data.InputBox.Text)
        Assert.True(_data.InputBox.Visible)
    End Sub

    ' Enter runs the statement when execute-on-Enter is on and the caret is past its end (the end
    ' test compares the last character with hidden-string terminators, so only a one-character
    ' statement passes it here); the toolbar toggle turns it off.
    <Fact>
    Public Sub SqlEditor_EnterRunsTheStatement()
        OpenSqlEditor()
        _data.SearchBox.Text = "x"
        _data.SearchBox.SelectionStart = 1
        Assert.Empty(Ui.Boxes(Sub()
                                  KeyDown(_data.SearchBox, Keys.Enter)
                                  Ui.Pump(Function() Not _data.IsLoading)
                              End Sub))
        Assert.Contains("SQL syntax", _data.InputBox.Text)
        Tool(53691).PerformClick()
        Assert.False(_data.Settings.SQLEditor.ExecuteOnEnter)
        _data.InputBox.Text = ""
        KeyDown(_data.SearchBox, Keys.Enter)
        Assert.False(_data.IsLoading)
        Assert.Equal("", _data.InputBox.Text)
    End Sub

    ' The history: back and next step through the statements run, delete removes the current one
    ' and clear removes all (both ask first); copy, paste and clear-box work on the editor text.
    <Fact>
    Public Sub SqlEditor_HistoryAndToolbar()
        OpenSqlEditor()
        For Each statement In {"SELECT 1", "SELECT 2", "SELECT 3"}
            Assert.Empty(RunSql(statement))
        Next
        Assert.Equal({"SELECT 1", "SELECT 2", "SELECT 3"}, _data.Settings.SQLEditor.SQLStatements.ToArray())
        Assert.False(Tool(21389).Enabled)
        Tool(53392).PerformClick()
        Tool(53392).PerformClick()
        Assert.Equal("SELECT 1", _data.SearchBox.Text)
        Assert.False(Tool(53392).Enabled)
        Tool(21389).PerformClick()
        Assert.Equal("SELECT 2", _data.SearchBox.Text)
        Assert.Equal(1, Ui.AnswerYes(Sub() Tool(10195).PerformClick()).Count)
        Assert.Equal({"SELECT 1", "SELECT 3"}, _data.Settings.SQLEditor.SQLStatements.ToArray())
        Assert.Equal("SELECT 3", _data.SearchBox.Text)
        ToolByText("ToolbarCommand1").PerformClick()
        Assert.Equal("SELECT 3", Clipboard.GetText())
        ToolByText("Command3").PerformClick()
        Assert.Equal("", _data.SearchBox.Text)
        ToolByText("Command2").PerformClick()
        Assert.Equal("SELECT 3", _data.SearchBox.Text)
        Assert.Equal(1, Ui.AnswerYes(Sub() ToolByText("Cancel").PerformClick()).Count)
        Assert.Empty(_data.Settings.SQLEditor.SQLStatements)
        Assert.Equal("", _data.SearchBox.Text)
    End Sub

    ' Copy to clipboard in the four header modes of the ribbon's copy-mode box, with the ribbon's
    ' copy button and with Ctrl+C in the grid.
    <Fact>
    Public Sub Copy_InTheFourHeaderModes_FromTheRibbonAndCtrlC()
        Connect()
        Assert.Empty(Pick(TableNode("customers")))
        Dim menu = CType(Ui.RibbonItem(_main.MainRibbon, StringLookup.GetString(28761)), C1.Win.C1Ribbon.RibbonMenu)
        Dim mode = CType(menu.Items(StringLookup.GetString(28868)), C1.Win.C1Ribbon.RibbonComboBox)
        Dim copied As New List(Of String)
        For index = 0 To 3
            mode.SelectedIndex = index
            Ui.Call_(_data.DataGrid, "SetCursor", 1, 1, 2, 2, False)
            Clipboard.SetText("-")
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(28808))))
            Dim ribbonText = Clipboard.GetText()
            Clipboard.SetText("-")
            KeyDown(_data.DataGrid, Keys.Control Or Keys.C)
            Assert.Equal(ribbonText, Clipboard.GetText())
            copied.Add(ribbonText)
        Next
        Dim t = vbTab, n = vbCrLf
        Assert.Equal({t & "id" & t & "name" & n & t & "1" & t & "Ann" & n & t & "2" & t & "Bob",
                      "id" & t & "name" & n & "1" & t & "Ann" & n & "2" & t & "Bob",
                      t & "1" & t & "Ann" & n & t & "2" & t & "Bob",
                      "1" & t & "Ann" & n & "2" & t & "Bob"}, copied)
    End Sub

    ' The application menu's four export items open the export dialog (frmExport) on the grid in
    ' their formats (.xls, .xlsx, delimited text, XML) with their option groups; OK then asks for
    ' the file. Its save dialog takes its filter from a hidden string (StringLookup 1372, 1657,
    ' 1763, 1849), which the stand-in gives as the number's text, not a valid filter, so the save
    ' ends in the code's error message and the dialog stays open.
    <Fact>
    Public Sub Export_OpensTheDialogInEachFormat_AndTheSaveStepEndsInTheFilterError()
        Connect()
        Assert.Empty(Pick(TableNode("customers")))
        Dim shown As New List(Of String)
        For Each item In {27258, 27318, 27386, 27442}
            Dim seen = Ui.Answer(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(item)),
                                 Sub(f)
                                     Dim export = TryCast(f, frmExport)
                                     If export IsNot Nothing Then
                                         shown.Add(export.ExportMode & If(export.FormatOptionsGroup.Visible, " format", "") & If(export.DelimiterOptionsGroup.Visible, " delimiters", "") & If(export.XmlNamesGroup.Visible, " " & export.XmlTableNameBox.Text, ""))
                                         ' Backspace in the table name box is let through.
                                         Dim backspace As New KeyPressEventArgs(ControlChars.Back)
                                         Ui.Call_(export.XmlTableNameBox, "OnKeyPress", backspace)
                                         If export.XmlNamesGroup.Visible Then shown.Add("key " & AscW(backspace.KeyChar))
                                         export.BeginInvoke(New Action(Sub() export.OkButton.PerformClick()))
                                     Else
                                         shown.Add(AppGlobal.LastError.Split(ControlChars.Lf)(0))
                                         f.Close()
                                         Dim open = Application.OpenForms.OfType(Of frmExport)().First()
                                         open.BeginInvoke(New Action(Sub() open.Close()))
                                     End If
                                 End Sub)
            Assert.Equal(2, seen.Count)
        Next
        Dim filterError = "7345System.ArgumentException: The provided filter string is invalid."
        Assert.Equal({"6927 format", filterError, "6938 format", filterError, "6953 delimiters", filterError, "6962 customers", "key 8", filterError}, shown.Select(Function(t) If(t.StartsWith("7345"), t.Substring(0, filterError.Length), t)).ToArray())
    End Sub

    ' The custom connection-string kind over ODBC. Test and Save in the editor end in the code's
    ' message: their source check reads GetSchema("DataSourceInformation"), which Mono's ODBC
    ' lacks. Opened as a saved source (OpenDataTab, as a recent-source link does), the tab keeps
    ' the source and SQL-editor nodes and reports the failed schema read (GetSchema again, so no
    ' collections, tables or value tree); a table opens through ODBC in the SQL editor.
    <Fact>
    Public Sub Odbc_ConnectStringKind_OpensATableThroughTheSqlEditor()
        Dim boxes = Ui.Boxes(Sub()
                                 ChooseType(DataSourceTypeEnum.ConnectString)
                                 Editor.ConnectionTypeList.SelectedIndex = 1
                                 Editor.ConnectStringBox.Text = DatabaseTests.OdbcConnect
                                 EditorButton(72549)
                                 EditorButton(72534)
                             End Sub)
        Assert.Equal(2, boxes.Count)
        Assert.StartsWith("c0b5bd8b53ba251ade5c888554e5f8d4" & vbCrLf & vbCrLf & "Value cannot be null." & vbLf & "Parameter name: xmlStream", boxes(0))
        Assert.StartsWith("c0b0f1879b01a48b6eeef49db67d7b015" & vbCrLf & vbCrLf & "Value cannot be null.", boxes(1))
        Assert.Null(_data.ActiveSource)

        Dim saved As New DataSettings With {.DataSource = DatabaseTests.OdbcSource()}
        boxes = Ui.Boxes(Sub() _explorer.OpenDataTab(saved))
        Assert.StartsWith("ErrSetUIToCurrentState" & vbCrLf & vbCrLf & "GetBasicSchemaCollections", Assert.Single(boxes))
        Dim odbc = CType(_explorer.DataTabControl.SelectedTab.Controls(0), ucData)
        Assert.NotSame(_data, odbc)
        Dim root = odbc.NavigationTree.Nodes(0)
        Assert.Same(saved.DataSource, root.Tag)
        Assert.Equal(1, root.Nodes.Count)
        Assert.Empty(Ui.Boxes(Sub() odbc.NavigationTree.SelectedNode = root.Nodes(0)))
        boxes = Ui.Boxes(Sub()
                             odbc.SearchBox.Text = "SELECT * FROM customers_b ORDER BY id"
                             odbc.MainToolStrip2.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "AutoSaveButton").PerformClick()
                             Ui.Pump(Function() Not odbc.IsLoading)
                         End Sub)
        Assert.Empty(boxes)
        Dim g = odbc.DataGrid
        Assert.Equal({"Ann", "Bobby", "Cid", "Eve", "Fay"}, Enumerable.Range(1, g.Rows.Count - 1).Select(Function(r) g.GetDataDisplay(r, g.Cols("name").Index)).ToArray())
    End Sub
End Class
