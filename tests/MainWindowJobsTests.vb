Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports C1.Win.C1Ribbon
Imports Selvirix

' The main window's own jobs, each started from the item the user clicks in the window as
' the program builds it behind the licence check. The settings folder (SettingsFolder, made from the
' local application data folder, which Mono takes from XDG_DATA_HOME) is a temporary folder of the
' test. Web, mail and tool starts run with an empty PATH: Mono then finds no program to open the
' address (it looks for xdg-open, gnome-open and kfmclient there), so nothing is started and the
' start fails with its own error, which the code reports.
Public Class MainWindowJobsTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "selvirix-jobs-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _windows As New List(Of frmMain)

    Public Sub New()
        Directory.CreateDirectory(_folder)
        ' The options dialog is the program's one default instance and keeps the settings of the
        ' window that opened it first: each test starts with a new one.
        Dim forms = GetType(frmMain).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        forms.GetType().GetProperty("frmOptions").SetValue(forms, Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each w In _windows
            w.Dispose()
        Next
        Directory.Delete(_folder, True)
    End Sub

    ' Starts the main window behind the check, with its settings in this test's folder, and shows it.
    Private Function Start() As frmMain
        Dim main As frmMain = Nothing
        Dim before = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(_folder, "data"))
        Try
            Assert.Empty(Ui.Boxes(Sub()
                                      main = Ui.StartBehindCheck()
                                      main.Show()
                                      Application.DoEvents()
                                  End Sub))
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", before)
        End Try
        _windows.Add(main)
        Return main
    End Function

    Private Shared Function RecentsFile(main As frmMain) As String
        Return main.SettingsFolder & StringLookup.GetString(24475) & GetType(frmMain).Assembly.GetCustomAttribute(Of AssemblyTitleAttribute)().Title & StringLookup.GetString(24478)
    End Function

    Private Shared Function Settings(main As frmMain) As AppSettings
        Return CType(Ui.Field(main, "_appSettings"), AppSettings)
    End Function

    Private Shared Function Explorer(main As frmMain) As ucDataExplorer
        Return CType(Ui.Field(main, "_dataExplorer"), ucDataExplorer)
    End Function

    Private Shared Function SelectedData(main As frmMain) As ucData
        Return CType(Explorer(main).DataTabControl.SelectedTab.Controls(0), ucData)
    End Function

    Private Shared Function HomeItem(main As frmMain, group As Integer, id As Integer) As RibbonItem
        Return main.MainRibbon.Tabs(StringLookup.GetString(28182)).Groups(StringLookup.GetString(group)).Items(StringLookup.GetString(id))
    End Function

    Private Shared Function Links(main As frmMain, page As Integer) As List(Of String)
        Return main.TopicBar.Pages(page).Links.Select(Function(l) l.Text).ToList()
    End Function

    ' Clicks a link of the topic bar as the user does, on the link label the bar shows for it.
    Private Shared Sub ClickLink(main As frmMain, page As Integer, index As Integer)
        Application.DoEvents()
        Dim labels = Ui.AllControls(main.TopicBar).OfType(Of LinkLabel)().ToList()
        Dim label = labels(main.TopicBar.Pages.Take(page).Sum(Function(p) p.Links.Count) + index)
        Ui.Call_(label, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(label.Links(0)))
    End Sub

    ' Opens a new data tab from the application menu and connects the test database in it with
    ' the editor's Save button, under this name of its server; returns the source's name.
    Private Shared Function Connect(main As frmMain, server As String) As String
        Click(main, 26697)
        Assert.Empty(Ui.Boxes(Sub() Ui.FillMySql(SelectedData(main).DataSourcesControl, server:=server)))
        Return "selvirix@" & server & "/selvirix_test"
    End Function

    ' Types a file name into a file dialog and clicks its Open button.
    Private Shared Sub ChooseFile(f As Form, fileName As String)
        Dim dlg = Ui.Field(f, "owner")
        CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), ComboBox).Text = fileName
        CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), Button).PerformClick()
    End Sub

    Private Shared Sub WithoutOpener(action As Action)
        Dim empty = Path.Combine(Path.GetTempPath(), "selvirix-no-opener")
        Directory.CreateDirectory(empty)
        Dim before = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", empty)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("PATH", before)
        End Try
    End Sub

    ' The error a start with no opener leaves in LastError: the start was reached from handler.
    Private Shared Sub AssertStartReached(handler As String)
        Assert.Contains("System.Diagnostics.Process.Start", AppGlobal.LastError)
        Assert.Contains(handler & " (", AppGlobal.LastError)
    End Sub

    Private Shared Function Click(main As frmMain, id As Integer) As List(Of String)
        Return Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(id)))
    End Function

    Private Shared Function Pressed(main As frmMain, id As Integer) As Boolean
        Return CType(Ui.RibbonItem(main.MainRibbon, StringLookup.GetString(id)), RibbonToggleButton).Pressed
    End Function

    <Fact>
    Public Sub RibbonDispatch_ExplorerItemsReachTheOptionsAndCommandsTheyName()
        Dim main = Start()
        Click(main, 26697)
        Dim data = SelectedData(main)
        Dim s = data.Settings
        Dim table As New DataTable()
        table.Columns.Add("Id", GetType(Integer))
        table.Columns.Add("Name", GetType(String))
        table.Rows.Add(1, "alpha")
        table.Rows.Add(2, "beta")
        data.DataGrid.DataSource = table
        data.DetailPanel.Visible = True
        data.DataGrid.Visible = True
        s.SelectedTable = New CDataTable("customers", DatabaseTests.MySqlSource())

        ' Toggles set the option of the selected data tab.
        For Each id In {30370, 30667, 30912, 31096, 31366, 31608, 31839, 29120, 29929, 29709, 29805, 29867, 30014}
            Click(main, id)
        Next
        Assert.True(s.DataTreeAutoExpandCols AndAlso s.DataTreeDateOnly AndAlso s.DataLoadManual AndAlso s.TableCellZoom AndAlso s.AutoSizeColumnsOnLoad AndAlso s.ShowRowNumber AndAlso s.TableWordWrap AndAlso s.MultiColumnSort)
        Assert.Equal(DataTreeColSortParamEnum.Position, s.DataTreeColSortParam)
        Assert.Equal(SortDirectionEnum.Descending, s.DataTreeSortCols)
        Assert.Equal(TreeValueDisplayEnum.ValueWithPercentage, s.TreeValueDisplayOption)
        Assert.Equal(DataTreeValSortParamEnum.Count, s.DataTreeValSortParam)
        Assert.Equal(SortDirectionEnum.Descending, s.DataTreeSortValues)
        For Each id In {30575, 30818, 31170, 31528, 31737}
            Click(main, id)
        Next
        Assert.Equal(DataTreeColSortParamEnum.Name, s.DataTreeColSortParam)
        Assert.Equal(SortDirectionEnum.Ascending, s.DataTreeSortCols)
        Assert.Equal(TreeValueDisplayEnum.ValueWithCountAndTotal, s.TreeValueDisplayOption)
        Assert.Equal(DataTreeValSortParamEnum.Name, s.DataTreeValSortParam)
        Assert.Equal(SortDirectionEnum.Ascending, s.DataTreeSortValues)
        Click(main, 31280)
        Assert.Equal(TreeValueDisplayEnum.ValueWithCount, s.TreeValueDisplayOption)

        ' The copy-mode combo sets the tab's clipboard mode.
        Dim copyMenu = CType(main.MainRibbon.Tabs(StringLookup.GetString(28682)).Groups(StringLookup.GetString(28734)).Items(StringLookup.GetString(28761)), RibbonMenu)
        Ui.Boxes(Sub() CType(copyMenu.Items(StringLookup.GetString(28868)), RibbonComboBox).SelectedIndex = 3)
        Assert.Equal(ClipboardCopyModeEnum.DataOnly, s.DataClipboardCopyMode)

        ' Command buttons run the grid command they name.
        Dim nameCol = data.DataGrid.Cols("Name")
        nameCol.Width = 3
        Click(main, 29567)
        Assert.True(nameCol.Width > 3)
        nameCol.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
        Click(main, 29641)
        Assert.Equal(C1.Win.C1FlexGrid.ImageAlignEnum.CenterTop, nameCol.ImageAlign)
        data.DataGrid.Col = nameCol.Index
        Click(main, 30094)
        Assert.Contains("Name asc", s.SelectedTable.OrderByCustom)
        Click(main, 30166)
        Assert.Contains("Name desc", s.SelectedTable.OrderByCustom)
        Click(main, 30242)
        Assert.Equal("", s.SelectedTable.OrderByCustom)
        nameCol.Filter = New C1.Win.C1FlexGrid.ValueFilter() With {.ShowValues = {"beta"}}
        Click(main, 30302)
        Assert.False(nameCol.Filter IsNot Nothing AndAlso nameCol.Filter.IsActive)
        Assert.Contains(Click(main, 29284), Function(b) b.StartsWith("DeleteLayout ::"))
        Assert.Contains(Click(main, 29407), Function(b) b.StartsWith("DeleteLayouts ::"))
        data.DataGrid.Row = 2
        Clipboard.Clear()
        Click(main, 28808)
        Assert.Contains("beta", Clipboard.GetText())

        ' A second tab shows its own options on the toggles; the first tab's come back with it.
        Click(main, 26697)
        Assert.False(Pressed(main, 30370))
        Ui.Boxes(Sub() Explorer(main).DataTabControl.SelectedIndex = 0)
        Assert.True(Pressed(main, 30370))
        Assert.True(Pressed(main, 31170) = False AndAlso Pressed(main, 31280))
    End Sub

    <Fact>
    Public Sub RibbonDispatch_OnTheCompareTabTheSameItemsReachTheWizardsSourceStep()
        Dim main = Start()
        Dim wizard = CType(Ui.Field(main, "_compareView"), Compare.CompareStepsControl)
        Click(main, 26614)
        Ui.Boxes(Sub() wizard.NextButton.PerformClick())
        Assert.Equal(StringLookup.GetString(24818), main.MainRibbon.SelectedTab.ID)
        Dim s = wizard.LeftData.Settings
        Click(main, 30370)
        Click(main, 31096)
        Assert.True(s.DataTreeAutoExpandCols)
        Assert.Equal(TreeValueDisplayEnum.ValueWithPercentage, s.TreeValueDisplayOption)
        Dim copyMenu = CType(main.MainRibbon.Tabs(StringLookup.GetString(24818)).Groups(StringLookup.GetString(28734)).Items(StringLookup.GetString(28761)), RibbonMenu)
        Ui.Boxes(Sub() CType(copyMenu.Items(StringLookup.GetString(28868)), RibbonComboBox).SelectedIndex = 3)
        Assert.Equal(ClipboardCopyModeEnum.DataOnly, s.DataClipboardCopyMode)
        Assert.Contains(Click(main, 29284), Function(b) b.StartsWith("DeleteLayout ::"))
    End Sub

    <Fact>
    Public Sub Views_RibbonTabsSwitchThePanesAndHomeTilesGrowOneAtATime()
        Dim main = Start()
        Dim compareView = CType(Ui.Field(main, "_compareView"), Compare.CompareStepsControl)
        Assert.Empty(Ui.Boxes(Sub() main.MainRibbon.SelectedTab = main.MainRibbon.Tabs(StringLookup.GetString(24818))))
        Assert.True(compareView.Visible AndAlso Not main.HomeSplitter.Visible AndAlso Not Explorer(main).Visible)
        Assert.Empty(Ui.Boxes(Sub() main.MainRibbon.SelectedTab = main.MainRibbon.Tabs(StringLookup.GetString(28682))))
        Assert.True(Explorer(main).Visible AndAlso Not main.HomeSplitter.Visible AndAlso Not compareView.Visible)
        Assert.Empty(Ui.Boxes(Sub() main.MainRibbon.SelectedTab = main.MainRibbon.Tabs(StringLookup.GetString(28182))))
        Assert.True(main.HomeSplitter.Visible AndAlso Not Explorer(main).Visible AndAlso Not compareView.Visible)

        For Each tile In {main.DataNavButton, main.CompareButton}
            Ui.Call_(tile, "OnClick", EventArgs.Empty)
            Assert.Equal(ucInfoButton.SizeModeEnum.Large, tile.SizeMode)
            Assert.True(tile.DescriptionBox.Visible AndAlso tile.Height > main.FilterButton.Height)
            Assert.Equal(14, main.LayoutPanel.Controls.OfType(Of ucInfoButton)().Count(Function(b) b.SizeMode = ucInfoButton.SizeModeEnum.Small))
        Next
        Assert.Equal(main.FilterButton.Height, main.DataNavButton.Height)
    End Sub

    <Fact>
    Public Sub NewDataTabAndShowExplorer_FromTheApplicationMenuAndTheHomeTab()
        Dim main = Start()
        Dim tabs = Explorer(main).DataTabControl.TabPages
        Assert.Empty(Ui.Boxes(Sub() Ui.Call_(HomeItem(main, 28197, 26929), "PerformClick")))
        Assert.Equal(StringLookup.GetString(28682), main.MainRibbon.SelectedTab.ID)
        Assert.True(Explorer(main).Visible)
        Assert.Equal(1, tabs.Count)
        Click(main, 26929)
        Assert.Equal(1, tabs.Count)
        Click(main, 26697)
        Ui.Boxes(Sub() Ui.Call_(HomeItem(main, 28197, 26697), "PerformClick"))
        Assert.Equal(3, tabs.Count)
        Assert.Same(tabs(2), Explorer(main).DataTabControl.SelectedTab)
    End Sub

    <Fact>
    Public Sub RecentDataSources_AConnectedSourceIsListedSavedOnCloseAndOpensInANewTabAtTheNextStart()
        Dim main = Start()
        Dim name = Connect(main, "127.0.0.1")
        Assert.Equal({name}, Links(main, 0))
        Assert.Empty(Ui.Boxes(Sub() main.Close()))
        Assert.True(File.Exists(RecentsFile(main)))

        Dim again = Start()
        Assert.Equal({name}, Links(again, 0))
        Assert.Equal(0, Explorer(again).DataTabControl.TabPages.Count)
        Ui.Boxes(Sub() ClickLink(again, 0, 0))
        Assert.Equal(StringLookup.GetString(28682), again.MainRibbon.SelectedTab.ID)
        Assert.Equal(1, Explorer(again).DataTabControl.TabPages.Count)
        Assert.Equal(name, Explorer(again).DataTabControl.SelectedTab.Text)
        Assert.Contains("selvirix_test", SelectedData(again).Settings.DataSource.ConnectString)
        Assert.Equal({name}, Links(again, 0))
    End Sub

    <Fact>
    Public Sub RecentDataSources_WithTheRemoveTogglePressedALinkClickRemovesTheSource()
        Dim main = Start()
        Dim first = Connect(main, "127.0.0.1"), second = Connect(main, "localhost")
        Assert.Equal({second, first}, Links(main, 0))
        Ui.Boxes(Sub() Ui.Call_(HomeItem(main, 28282, 28499), "PerformClick"))
        Assert.True(CType(HomeItem(main, 28282, 28499), RibbonToggleButton).Pressed)
        Dim boxes = Ui.AnswerYes(Sub() ClickLink(main, 0, 0))
        Assert.Contains(boxes, Function(b) b.StartsWith("msgConfirmMainFormText"))
        Assert.Equal({first}, Settings(main).MainForm.RecentDataSources.Select(Function(d) d.Name))
        Assert.Equal({first}, Links(main, 0))
        Ui.AnswerYes(Sub() ClickLink(main, 0, 0))
        Assert.Empty(Settings(main).MainForm.RecentDataSources)
        Assert.Null(main.TopicBar.Pages(0).Links.Single().Tag)
    End Sub

    <Fact>
    Public Sub RecentDataSources_LoadedFromAnSpnFileOnTheHomeTab_AWrongFileEndsInTheCodesMessage()
        Dim main = Start()
        Assert.Empty(Settings(main).MainForm.RecentDataSources)
        Assert.Null(main.TopicBar.Pages(0).Links.Single().Tag)
        Dim first = Connect(main, "127.0.0.1"), second = Connect(main, "localhost")
        Dim spn = Path.Combine(_folder, "sources.SPN")
        main.SaveRecentDataSources(spn)

        Dim other = Start()
        Dim boxes = Ui.Answer(Sub() Ui.Call_(HomeItem(other, 28282, 28319), "PerformClick"), Sub(f) ChooseFile(f, spn))
        Assert.Equal({"dialog: DialogForm"}, boxes)
        Assert.Equal({second, first}, Links(other, 0))

        Dim wrong = Path.Combine(_folder, "wrong.SPN")
        File.WriteAllText(wrong, "not a list of data sources")
        boxes = Ui.Answer(Sub() Ui.Call_(HomeItem(other, 28282, 28319), "PerformClick"),
                          Sub(f)
                              If f.GetType().Name = "MessageBoxForm" Then Ui.Press(f, DialogResult.Yes) Else ChooseFile(f, wrong)
                          End Sub)
        Assert.Contains(boxes, Function(b) b.StartsWith("NewDataSourceText"))
        Assert.Contains(boxes, Function(b) b.StartsWith("FileNewError"))
        Assert.Equal({second, first}, Links(other, 0))
    End Sub

    <Fact>
    Public Sub Settings_SavedWhenExitClosesTheWindowAndRestoredAtTheNextStart()
        Dim main = Start()
        main.SetBounds(30, 40, 900, 700)
        main.HomeSplitter.SplitterDistance = 321
        main.MainRibbon.QatItemIDs = StringLookup.GetString(26697)
        Settings(main).Data.MaxDBItems = 7
        Ui.Boxes(Sub() Ui.Call_(main, "AddRecentCompare", Path.Combine(_folder, "orders.xml")))
        Assert.Empty(Click(main, 28140))
        Application.DoEvents()
        Assert.True(main.IsDisposed)

        Dim again = Start()
        Assert.Equal(New System.Drawing.Size(900, 700), again.Size)
        Assert.Equal({30, 40}, {Settings(again).MainForm.Left, Settings(again).MainForm.Top})
        Assert.Equal(321, again.HomeSplitter.SplitterDistance)
        Assert.Equal(StringLookup.GetString(26697), again.MainRibbon.QatItemIDs)
        Assert.Equal(7, Settings(again).Data.MaxDBItems)
        Assert.Equal({"orders"}, Links(again, 1))
    End Sub

    <Fact>
    Public Sub Options_ThreePagesResetAPageResetAll_TheWindowAppliesAndSavesWhatTheDialogSets()
        Dim main = Start()
        Dim names = {"127.0.0.1", "localhost", "127.1"}.Select(Function(server) Connect(main, server)).ToArray()
        Ui.Boxes(Sub() Ui.Call_(main, "AddRecentCompare", Path.Combine(_folder, "orders.xml")))
        Dim s = Settings(main)
        s.Data.AccessList.Add("/data/old.mdb")
        Dim compareBefore = s.Compare
        Dim pages As New List(Of Object)
        Dim boxes = Ui.Answer(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(28106)),
                              Sub(f)
                                  Dim o = TryCast(f, frmOptions)
                                  If o Is Nothing Then Return
                                  Dim edit = Sub(change As Action)
                                                 change()
                                                 Ui.Call_(o.OptionsGrid, "OnPropertyValueChanged", New PropertyValueChangedEventArgs(Nothing, Nothing))
                                             End Sub
                                  ' Reset all, from the Compare page.
                                  o.CompareRadio.Checked = True
                                  pages.Add(o.OptionsGrid.SelectedObject)
                                  s.Compare.KeyDelimiter = "|"
                                  o.ResetAllButton.PerformClick()
                                  pages.Add(o.OptionsGrid.SelectedObject)
                                  ' Reset the General page, then change it.
                                  o.GeneralRadio.Checked = True
                                  pages.Add(o.OptionsGrid.SelectedObject)
                                  edit(Sub() s.MainForm.TableAllowEditing = True)
                                  o.ResetButton.PerformClick()
                                  pages.Add(s.MainForm.TableAllowEditing)
                                  edit(Sub()
                                           s.MainForm.VisualStyle = VisualStyle.Office2007Blue
                                           s.MainForm.MaxRecentDataSources = 2
                                           s.MainForm.ClearRecentCompares = True
                                       End Sub)
                               ' Reset the Data page, then ask for its lists to be cleared.
                               o.DataExplorerRadio.Checked = True
                               pages.Add(o.OptionsGrid.SelectedObject)
                               edit(Sub() s.Data.MaxDBItems = 3)
                               o.ResetButton.PerformClick()
                               pages.Add(s.Data.MaxDBItems)
                               edit(Sub() s.Data.ClearDBLists = True)
                               o.CloseButton.PerformClick()
                           End Sub)
        Assert.Equal({"dialog: frmOptions"}, boxes)
        Assert.Same(compareBefore, pages(0))
        Assert.Same(s.Compare, pages(1))
        Assert.Equal("~", s.Compare.KeyDelimiter)
        Assert.Same(s.MainForm, pages(2))
        Assert.Equal(False, pages(3))
        Assert.Same(s.Data, pages(4))
        Assert.Equal(10, pages(5))

        ' The window applies what the dialog set: theme, the lower limit, the cleared lists.
        Assert.Equal(VisualStyle.Office2007Blue, main.MainRibbon.VisualStyle)
        Assert.Equal(C1.Win.C1Command.VisualStyle.Office2007Blue, main.TopicBar.VisualStyle)
        Assert.Equal({names(2), names(1)}, Links(main, 0))
        Assert.Null(main.TopicBar.Pages(1).Links.Single().Tag)
        Assert.Empty(s.Data.AccessList)
        Assert.False(s.MainForm.ClearRecentCompares OrElse s.Data.ClearDBLists)

        ' ... and saved them.
        Dim again = Start()
        Assert.Equal(VisualStyle.Office2007Blue, again.MainRibbon.VisualStyle)
        Assert.Equal(2, Settings(again).MainForm.MaxRecentDataSources)
        Assert.Equal({names(2), names(1)}, Links(again, 0))
        Assert.Empty(Settings(again).MainForm.RecentCompares)
    End Sub

    <Fact>
    Public Sub About_ShowsTheProgramAndItsWebsiteLinkEndsAtTheStart()
        Dim main = Start()
        Dim shown As New List(Of String)
        Dim boxes = Ui.Answer(Sub() WithoutOpener(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(28070))),
                              Sub(f)
                                  Dim about = TryCast(f, frmAbout)
                                  If about Is Nothing Then Return
                                  shown.AddRange({about.Text, about.LabelVersion.Text, about.LabelCopyright.Text})
                                  Ui.Call_(about.LinkWebsite, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(about.LinkWebsite.Links(0)))
                                  about.OKButton.PerformClick()
                              End Sub)
        Assert.Equal("dialog: frmAbout", boxes(0))
        Assert.StartsWith("ErrorMessage", boxes(1))
        Assert.Contains("Process.Start", AppGlobal.LastError)
        Assert.StartsWith("OpenLink", AppGlobal.LastError)
        Assert.Equal("About Selvirix", shown(0))
        Assert.Equal("Version " & GetType(frmMain).Assembly.GetName().Version.ToString(), shown(1))
        Assert.Contains("MainFormAllRightsReserved", shown(2))
    End Sub

    <Fact>
    Public Sub LastErrorAndEnvironmentReport_ShowTheErrorAndTheirMailEndsAtTheStart()
        Dim main = Start()
        AppGlobal.LastError = ""
        Assert.Contains(Click(main, 27981), Function(b) b.StartsWith("UnexpectedErrorText2"))

        AppGlobal.LastError = "Error: the last failure"
        Dim report As String = Nothing, product As String = Nothing
        Dim boxes = Ui.Answer(Sub() WithoutOpener(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(27981))),
                              Sub(f)
                                  Dim dlg = TryCast(f, frmLastError)
                                  If dlg Is Nothing Then Return
                                  report = dlg.ErrorTextBox.Text
                                  product = dlg._productType
                                  dlg.EmailButton.PerformClick()
                                  dlg.OkButton.PerformClick()
                              End Sub)
        Assert.Equal("dialog: frmLastError", boxes(0))
        Assert.StartsWith("General Error", boxes(1))
        Assert.Contains("Last Error: Error: the last failure", report)
        Assert.Contains("Unregistered", report)
        Assert.Equal("Unregistered", product)

        boxes = New List(Of String)
        WithoutOpener(Sub() boxes = Click(main, 27913))
        Assert.StartsWith("EmailError", boxes.Single())
        AssertStartReached("LaunchEnvironmentReport")
    End Sub

    <Fact>
    Public Sub WebLinksAndCompanionTool_EachItemEndsAtTheStartOfItsAddress()
        Dim main = Start()
        Dim boxes As List(Of String) = Nothing
        WithoutOpener(Sub() boxes = Ui.Boxes(Sub() Ui.Call_(HomeItem(main, 28589, 28589), "PerformClick")))
        Assert.StartsWith("WebError", boxes.Single())
        AssertStartReached("OpenPrimaryLink")
        For Each item In {Ui.RibbonItem(main.MainRibbon, StringLookup.GetString(27518)), main.MainRibbon.ConfigToolBar.Items(StringLookup.GetString(28155))}
            WithoutOpener(Sub() boxes = Ui.Boxes(Sub() Ui.Call_(item, "PerformClick")))
            Assert.StartsWith("launchtool_private", boxes.Single())
            AssertStartReached("LaunchToolClick")
        Next

        ' The buy items exist only in an evaluation copy, which the licence stand-in never gives:
        ' such a window is built as Load builds it for that state.
        Dim evaluation = Ui.MainWindow()
        _windows.Add(evaluation)
        Ui.SetField(evaluation, "_licenseState", LicenseStateEnum.Evaluation)
        Ui.Boxes(Sub() Ui.Call_(evaluation, "CompleteStartup"))
        For Each item In {Ui.RibbonItem(evaluation.MainRibbon, StringLookup.GetString(27599)), HomeItem(evaluation, 28589, 28616)}
            WithoutOpener(Sub() boxes = Ui.Boxes(Sub() Ui.Call_(item, "PerformClick")))
            Assert.StartsWith("WebError", boxes.Single())
            AssertStartReached("OpenSecondaryLink")
        Next
    End Sub

    <Fact>
    Public Sub LicenceItem_RunsTheCheckAgainAndStaysRefused()
        Dim main = Start()
        Dim title = main.Text
        Assert.Empty(Click(main, 27711))
        Assert.Equal(LicenseStateEnum.UserExit, Ui.Field(main, "_licenseState"))
        Assert.Equal(title, main.Text)
    End Sub

    ' A web proxy on this machine: it answers one request with body and keeps its request line.
    Private Shared Function LocalProxy(body As String, requests As List(Of String)) As IWebProxy
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim serve As New Thread(Sub()
                                    Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                                        Dim reader As New StreamReader(stream)
                                        requests.Add(reader.ReadLine())
                                        While reader.ReadLine() <> ""
                                        End While
                                        Dim reply = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & body)
                                        stream.Write(reply, 0, reply.Length)
                                    End Using
                                    listener.Stop()
                                End Sub) With {.IsBackground = True}
        serve.Start()
        Return New WebProxy("http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & "/")
    End Function

    <Fact>
    Public Sub UpdateCheck_ReadsTheVersionFileThroughTheProxyAndTellsWhatItFound()
        Dim main = Start()
        Dim before = WebRequest.DefaultWebProxy
        Dim requests As New List(Of String)
        Try
            WebRequest.DefaultWebProxy = LocalProxy("0.0.1", requests)
            Assert.StartsWith("GoodVersion ::", Click(main, 27814).Single())
            WebRequest.DefaultWebProxy = LocalProxy("99.0;http://127.0.0.1/download", requests)
            Assert.StartsWith("UpdateAvailable ::", Click(main, 27814).Single())
            Assert.Equal(2, requests.Where(Function(r) r.StartsWith("GET http://updates.example/valthepycrete.txt ")).Count())
            ' A proxy that does not answer: the code's connection message.
            Dim closed As New TcpListener(IPAddress.Loopback, 0)
            closed.Start()
            Dim port = CType(closed.LocalEndpoint, IPEndPoint).Port
            closed.Stop()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port & "/")
            Assert.StartsWith("ConnectionError", Click(main, 27814).Single())
        Finally
            WebRequest.DefaultWebProxy = before
        End Try
    End Sub
End Class
