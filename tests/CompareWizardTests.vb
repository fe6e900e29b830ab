Imports System.Drawing
Imports Selvirix
Imports Compare

' The compare wizard as the program builds it, behind the licence check, on the MariaDB
' tables customers and customers_b (tests/db/init.sql): id 2 differs in name, id 4 is only in
' customers, id 6 only in customers_b, ids 1, 3 and 5 are equal.
Public Class CompareWizardTests
    Private Const EqualNode As String = "Tree.Results.Compare.Label.Equal"
    Private Const Source1OnlyNode As String = "Tree.Results.Compare.Label.Source1Only"
    Private Const Source2OnlyNode As String = "Tree.Results.Compare.Label.Source2Only"
    Private Const UnequalNode As String = "Tree.Results.Compare.Label.Unequal"

#Region "Helpers"
    Private Shared Function FindNode(nodes As TreeNodeCollection, text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim found = FindNode(n.Nodes, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' The main window behind the check, shown.
    Private Shared Function StartMain() As frmMain
        Dim main As frmMain = Nothing
        Ui.Boxes(Sub()
                     main = Ui.StartBehindCheck()
                     main.Show()
                     Application.DoEvents()
                 End Sub)
        Return main
    End Function

    Private Shared Function Wizard(main As frmMain) As CompareStepsControl
        Return CType(Ui.Field(main, "_compareView"), CompareStepsControl)
    End Function

    Private Shared Function Group(main As frmMain, id As Integer) As C1.Win.C1Ribbon.RibbonGroup
        Return main.MainRibbon.Tabs(StringLookup.GetString(24818)).Groups(StringLookup.GetString(id))
    End Function

    ' Answers every box and dialog the action opens as the user would: a message box with the
    ' button that gives `result`, a file dialog with this file name and its Save/Open button; any
    ' other dialog is closed. Returns what Ui.Answer records.
    Private Shared Function Dialogs(result As DialogResult, fileName As String, action As Action) As List(Of String)
        Return Ui.Answer(action, Sub(f)
                                     If f.GetType().Name = "MessageBoxForm" Then
                                         Ui.Press(f, result)
                                     ElseIf f.GetType().Name = "DialogForm" AndAlso fileName IsNot Nothing Then
                                         Dim label = Ui.AllControls(f).OfType(Of Label)().First(Function(x) x.Text = "File name:")
                                         Ui.AllControls(f).Where(Function(x) x.GetType() Is GetType(ComboBox)).OrderBy(Function(x) Math.Abs(x.Top - label.Top)).First().Text = fileName
                                         Ui.AllControls(f).OfType(Of Button)().First(Function(x) x.Text = "Save" OrElse x.Text = "Open").PerformClick()
                                     Else
                                         f.Close()
                                     End If
                                 End Sub)
    End Function

    ' Step 1 or 2: the user fills the MySQL fields of the step's connection editor, saves the
    ' source with the editor's Save button and selects the table in its tree; the rows load into
    ' the step's grid.
    Private Shared Function OpenTable(data As ucData, table As String) As List(Of String)
        Return Ui.Boxes(Sub()
                            Ui.FillMySql(data.DataSourcesControl)
                            Application.DoEvents()
                            data.NavigationTree.SelectedNode = FindNode(data.NavigationTree.Nodes, table)
                            Ui.Pump(Function() data.IsLoaded AndAlso data.DataGrid.DataSource IsNot Nothing)
                        End Sub)
    End Function

    ' New comparison from the application menu (an unsaved one is not saved), then Next,
    ' customers, Next, customers_b, Next: the map step.
    Private Shared Function ToMapStep(main As frmMain) As CompareStepsControl
        Dim w = Wizard(main)
        Dialogs(DialogResult.No, Nothing, Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(26614)))
        Ui.Boxes(Sub() w.NextButton.PerformClick())
        OpenTable(w.LeftData, "customers")
        Ui.Boxes(Sub() w.NextButton.PerformClick())
        OpenTable(w.RightData, "customers_b")
        Ui.Boxes(Sub() w.NextButton.PerformClick())
        Return w
    End Function

    Private Shared Function MapGridView(w As CompareStepsControl) As DataGridView
        Return w.MatchView.MapGrid.Controls.OfType(Of DataGridView)().First()
    End Function

    ' Clicks the role cell of a map row once, as the user does: "1" (compared) becomes the key.
    Private Shared Sub ClickRole(w As CompareStepsControl, row As Integer)
        Dim grid = MapGridView(w)
        Ui.Call_(grid, "OnCellClick", New DataGridViewCellEventArgs(grid.Columns(CompareMap.DATACOL_KEY).Index, row))
    End Sub

    Private Shared Function MapRows(w As CompareStepsControl) As List(Of String)
        Return CType(w.MatchView.MapGrid.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r(CompareMap.DATACOL_KEY).ToString() & ":" & r(CompareMap.DD_COLNAME).ToString() & "=" & r(CompareMap.MAP_COLNAME).ToString()).ToList()
    End Function

    ' Map same-named columns with id as key, Next, Compare, then the results step.
    Private Shared Sub RunToResults(main As frmMain, w As CompareStepsControl)
        Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventOne"))
        ClickRole(w, 0)
        Ui.Boxes(Sub() w.NextButton.PerformClick())
        Assert.Empty(Ui.Boxes(Sub() w.CompareResults.btnGetDabasetA.PerformClick()))
        Ui.Boxes(Sub() w.ViewResultsButton.PerformClick())
    End Sub

    Private Shared Function ResultNode(w As CompareStepsControl, key As String) As TreeNode
        Return w.CompareResults.ResultTree.Nodes(StringLookup.GetString(49024)).Nodes(StringLookup.GetString(43431)).Nodes(key)
    End Function

    ' The category nodes of the compare results (the folder of the unequal node), each text with
    ' its count.
    Private Shared Function Categories(w As CompareStepsControl) As List(Of String)
        Return ResultNode(w, UnequalNode).Parent.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
    End Function

    ' Selects a category in the results tree and reads the grid: key/source/name of each row.
    Private Shared Function GridRows(w As CompareStepsControl, key As String) As List(Of String)
        Dim res = w.CompareResults
        Ui.Boxes(Sub() res.ResultTree.SelectedNode = ResultNode(w, key))
        Dim keys As New List(Of String)
        For r = res.ResultGrid.Rows.Fixed To res.ResultGrid.Rows.Count - 1
            keys.Add(String.Format("{0}/{1}/{2}", res.ResultGrid(r, res.Results.DataKeysCol), res.ResultGrid(r, res.Results.SourceCol).ToString().Replace("UI_Compare_Results_", ""), res.ResultGrid(r, "name")))
        Next
        Return keys
    End Function

    Private Shared Function ChartBars(w As CompareStepsControl) As List(Of String)
        Dim chart = w.CompareResults.ResultChart
        Dim series = chart.ChartGroups(0).ChartData.SeriesList(0)
        Return Enumerable.Range(0, series.X.Length).Select(Function(i) chart.ChartArea.AxisX.ValueLabels(i).Text.Replace("Tree.Results.Compare.Label.", "") & "=" & Convert.ToString(series.Y(i))).ToList()
    End Function
#End Region

    <Fact>
    Public Sub NewComparison_OpensTheWizard_StepButtonsAndBackMoveWithTheirRibbonGroups()
        Dim main = StartMain()
        Try
            Dim w = Wizard(main)
            Dim homeItem = main.MainRibbon.Tabs(StringLookup.GetString(28182)).Groups(StringLookup.GetString(28230)).Items(StringLookup.GetString(26614))
            Assert.Empty(Ui.Boxes(Sub() Ui.Call_(homeItem, "PerformClick")))
            Assert.Equal(StringLookup.GetString(24818), main.MainRibbon.SelectedTab.ID)
            Assert.True(w.Visible)
            Assert.Equal(CompareStepsEnum.Start, w.ActiveStep)
            Assert.False(w.BackButton.Enabled)
            Assert.False(Group(main, 24839).Visible)

            Assert.Empty(Ui.Boxes(Sub() w.NextButton.PerformClick()))
            Assert.Equal(CompareStepsEnum.DataSource1, w.ActiveStep)
            Assert.True(w.LeftData.Visible)
            Assert.True(Group(main, 24839).Visible AndAlso Group(main, 28734).Visible AndAlso Not Group(main, 24870).Visible)

            Assert.Empty(Ui.Boxes(Sub() w.MapDataButton.PerformClick()))
            Assert.Equal(CompareStepsEnum.MapData, w.ActiveStep)
            Assert.True(w.MatchView.Visible)
            Assert.True(Group(main, 24870).Visible AndAlso Group(main, 24923).Visible AndAlso Not Group(main, 28734).Visible)

            Assert.Empty(Ui.Boxes(Sub() w.BackButton.PerformClick()))
            Assert.Equal(CompareStepsEnum.DataSource2, w.ActiveStep)
            Assert.True(w.RightData.Visible)

            ' The results step is refused until a comparison has run; the step stays as it was.
            Assert.Single(Ui.Boxes(Sub() w.ViewResultsButton.PerformClick()))
            Assert.Equal(CompareStepsEnum.DataSource2, w.ActiveStep)
            Assert.Equal(Color.FromArgb(255, 192, 128), w.DataSource2Button.BackColor)

            Assert.Empty(Ui.Boxes(Sub() w.CompareDataButton.PerformClick()))
            Assert.Equal(CompareStepsEnum.CompareData, w.ActiveStep)
            Assert.True(w.CompareResults.Visible)
            Assert.Empty(Ui.Boxes(Sub() w.DataSource1Button.PerformClick()))
            Assert.Equal(CompareStepsEnum.DataSource1, w.ActiveStep)
            Assert.Empty(Ui.Boxes(Sub() w.StartStepButton.PerformClick()))
            Assert.Equal(CompareStepsEnum.Start, w.ActiveStep)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SourceSteps_HandOnEachSourcesSettingsAndFilteredTable_AndATabWithoutTableIsAnError()
        Dim main = StartMain()
        Try
            Dim w = Wizard(main)
            Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(26614)))
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Assert.Equal(CompareStepStatusEnum.StepHasErrors, w.CompareSettings.StepStatus(CompareStepsEnum.DataSource1))

            Ui.Boxes(Sub() w.BackButton.PerformClick())
            Assert.Empty(OpenTable(w.LeftData, "customers"))
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Assert.Empty(OpenTable(w.RightData, "customers_b"))
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            With w.CompareSettings
                Assert.Equal(CompareStepStatusEnum.StepValidated, .StepStatus(CompareStepsEnum.DataSource1))
                Assert.Equal(CompareStepStatusEnum.StepValidated, .StepStatus(CompareStepsEnum.DataSource2))
                Assert.Same(w.LeftData.Settings, .DataSettings1)
                Assert.Equal("customers", .DataSettings1.SelectedTable.TableName)
                Assert.Equal("customers_b", .DataSettings2.SelectedTable.TableName)
                Assert.Equal({"customers", "customers_b"}, {.DataTable1.TableName, .DataTable2.TableName})
                Assert.Equal({5, 5}, {.DataTable1.Rows.Count, .DataTable2.Rows.Count})
            End With
            ' The map step offers the columns of both tables.
            Assert.Equal(CompareStepsEnum.MapData, w.ActiveStep)
            Assert.Equal(5, CType(w.MatchView.DropdownCols1Control.DataSource, DataTable).Rows.Count)
            Assert.Equal(5, CType(w.MatchView.DropdownCols2Control.DataSource, DataTable).Rows.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MapCommands_FromTheRibbon_FillFlagAndDeleteMapRows()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            Assert.StartsWith("MSG_MAP_DATA :: ", Assert.Single(Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventOne"))))
            Assert.Equal({"1:id=id", "1:name=name", "1:city=city", "1:joined=joined", "1:amount=amount"}, MapRows(w))
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventTwo"))
            Assert.Equal(5, MapRows(w).Count)
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventThree"))
            Assert.Equal(5, MapRows(w).Count)

            ClickRole(w, 0)
            Ui.Boxes(Sub() Ui.Click(main.MainRibbon, "RelayEventSix"))
            Assert.Equal({"Y", "0", "0", "0", "0"}, MapRows(w).Select(Function(r) r.Split(":"c)(0)))
            Ui.Boxes(Sub() Ui.Click(main.MainRibbon, "RelayEventFive"))
            Assert.Equal({"Y", "1", "1", "1", "1"}, MapRows(w).Select(Function(r) r.Split(":"c)(0)))

            ' A name typed into the new row leaves the other side blank: an incomplete row, which
            ' "drop incomplete rows" removes.
            Dim grid = MapGridView(w)
            grid.Rows(5).Cells(CompareMap.DD_COLNAME).Value = "city"
            Assert.Equal("1:city=", MapRows(w).Last())
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventFour"))
            Assert.Equal(5, MapRows(w).Count)

            grid.ClearSelection()
            grid.Rows(4).Selected = True
            Ui.Boxes(Sub() Ui.Click(main.MainRibbon, "RelayEventSeven"))
            Assert.Equal({"Y:id=id", "1:name=name", "1:city=city", "1:joined=joined"}, MapRows(w))
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventEight"))
            Assert.Empty(MapRows(w))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MapStatus_ReportsBlankUnknownDuplicateNamesAndTheMissingKey()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventOne"))
            Dim grid = MapGridView(w)
            grid.Rows(1).Cells(CompareMap.DD_COLNAME).Value = "id"
            grid.Rows(2).Cells(CompareMap.MAP_COLNAME).Value = "nosuch"
            grid.Rows(5).Cells(CompareMap.DD_COLNAME).Value = "amount"
            ' Leaving the map step checks it.
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Assert.Equal(CompareStepStatusEnum.StepHasErrors, w.CompareSettings.StepStatus(CompareStepsEnum.MapData))
            Assert.Equal({"MSG_DS1_DUPLICATES", "MSG_CANNOT_FIND_DD2", "MSG_DS2_NULL_VALUES", "MSG_MISSING_MAP_INFO"}, w.CompareSettings.StepStatusMsg(CompareStepsEnum.MapData).Split({"<BR />"}, StringSplitOptions.None))

            Ui.Boxes(Sub() w.BackButton.PerformClick())
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventOne"))
            ClickRole(w, 0)
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Assert.Equal(CompareStepStatusEnum.StepValidated, w.CompareSettings.StepStatus(CompareStepsEnum.MapData))
            Assert.Equal("", w.CompareSettings.StepStatusMsg(CompareStepsEnum.MapData))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MapWithoutKeyColumn_EndsInTheMissingKeyMessage_AndNoComparisonRuns()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventOne"))
            ' The step check on the ribbon reports the map step and shows its message.
            Assert.Single(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, "UpdateStepStatus")))
            Assert.True(w.StatusBox.Visible)
            Assert.Equal("MSG_MISSING_MAP_INFO", w.StatusBox.Text)

            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Assert.Equal(CompareStepsEnum.CompareData, w.ActiveStep)
            Assert.Equal(CompareStepStatusEnum.StepHasErrors, w.CompareSettings.StepStatus(CompareStepsEnum.MapData))
            ' Compare refuses with the not-ready message.
            Assert.Single(Ui.Boxes(Sub() w.CompareResults.btnGetDabasetA.PerformClick()))
            Assert.Null(w.CompareResults.Results)

            Ui.Boxes(Sub() w.BackButton.PerformClick())
            Assert.True(w.StatusBox.Visible)
            Assert.Equal("MSG_MISSING_MAP_INFO", w.StatusBox.Text)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Run_ResultsTreeGridAndChartShowEqualUnequalAndSourceOnlyRows()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            RunToResults(main, w)
            Assert.Equal(CompareStepStatusEnum.StepValidated, w.CompareSettings.StepStatus(CompareStepsEnum.CompareData))
            Assert.Equal(CompareStepsEnum.ViewResults, w.ActiveStep)
            Assert.Contains("UI_Compare_All_Compare_All_Complete", w.CompareResults.LogBox.Text)
            Assert.Equal(100, w.CompareResults.OverallProgress.Value)
            ' From the start page back to the report: the start page's content is hidden again.
            Assert.Empty(Ui.Boxes(Sub() w.StartStepButton.PerformClick()))
            Assert.Empty(Ui.Boxes(Sub() w.ViewResultsButton.PerformClick()))
            Assert.False(w.ContentPanel.Visible)

            Dim counts = Categories(w)
            Assert.Equal({"strEqual", "strEqual (3)", "strSource1Only (1)", "strSource2Only (1)", "strUnequal (1)"}, counts)
            Assert.True(w.CompareResults.ResultChart.Visible)
            Assert.Equal({"Equal=3", "Source1Only=1", "Source2Only=1", "Unequal=1", "Error=0", "Source1Rows=5", "Source2Rows=5"}, ChartBars(w))

            Assert.Equal({"1/Both/Ann", "3/Both/Cid", "5/Both/Eve"}, GridRows(w, EqualNode))
            Assert.True(w.CompareResults.ResultGrid.Visible)
            Assert.Equal({"4/Source1/Dee"}, GridRows(w, Source1OnlyNode))
            Assert.Equal({"6/Source2/Fay"}, GridRows(w, Source2OnlyNode))
            Assert.Equal({"2/Source1/Bob", "2/Source2/Bobby"}, GridRows(w, UnequalNode))

            ' Every node of the tree, selected once: a folder shows nothing, a category its rows
            ' (an unequal key has a row from each source).
            Dim res = w.CompareResults
            Dim shown As New List(Of String)
            Dim pending As New Queue(Of TreeNode)(res.ResultTree.Nodes.Cast(Of TreeNode)())
            While pending.Count > 0
                Dim n = pending.Dequeue()
                Assert.Empty(Ui.Boxes(Sub() res.ResultTree.SelectedNode = n))
                shown.Add(n.Text & "=" & If(res.ResultGrid.Visible, CStr(res.ResultGrid.Rows.Count - res.ResultGrid.Rows.Fixed), "-"))
                For Each c As TreeNode In n.Nodes
                    pending.Enqueue(c)
                Next
            End While
            Assert.Equal({"strColumnList=-", "strResults=7", "strNotMatched=-", "strNotMatched=-", "strSource1OnlyTotal=-", "strEqual=7", "strEqual (3)=3", "strSource1Only (1)=1", "strSource2Only (1)=1", "strUnequal (1)=2", "strSource1Total customers (5)=5", "strSource2Total customers_b (5)=5"}, shown)

            ' A second compare in the same window: the map step's role cell sets its key again.
            w = ToMapStep(main)
            RunToResults(main, w)
            Assert.Equal(CompareStepsEnum.ViewResults, w.ActiveStep)
            Assert.Equal(counts, Categories(w))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Options_SetTheCompareSettingsTheEngineReads()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            Ui.AnswerYes(Sub() Ui.Click(main.MainRibbon, "RelayEventOne"))
            ClickRole(w, 0)
            Ui.Boxes(Sub() w.NextButton.PerformClick())
            Dim res = w.CompareResults
            Dim s = w.CompareSettings
            res.ReportEqualCheck.Checked = False
            res.ReportErrorsCheck.Checked = False
            res.Source1ConvertEmptyToNullCheck.Checked = True
            res.Source2ConvertEmptyToNullCheck.Checked = True
            res.AllowMissingKeysCheck.Checked = True
            res.KeyDelimiterBox.SelectedIndex = 1
            Assert.Empty(Ui.Boxes(Sub() res.btnSendToPrevPeriod.PerformClick()))
            Assert.Equal({False, False, True, True, True, False}, {s.ReportEqual, s.ReportErrors, s.Source1ConvertEmptyToNull, s.Source2ConvertEmptyToNull, s.AllowMissingKeys, s.CompareDirection1To2})
            Assert.Equal(res.KeyDelimiterBox.Items(1).ToString(), s.KeyDelimiter)
            res.ReportSource2OnlyCheck.Checked = False
            Assert.False(s.ReportSource2Only)
            res.ReportUnequalCheck.Checked = False
            res.ReportUnequalCheck.Checked = True
            Assert.True(s.ReportUnequal)

            Ui.Boxes(Sub() res.btnGetDabasetA.PerformClick())
            Ui.Boxes(Sub() w.ViewResultsButton.PerformClick())
            Assert.Equal({-1, -1, 1, 1}, {res.Results.EqualCount, res.Results.Source2OnlyCount, res.Results.Source1OnlyCount, res.Results.UnequalCount})
            Assert.Equal({"strEqual", "strSource1Only (1)", "strUnequal (1)"}, Categories(w))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Results_ChartClickAndTooltip_KeyColumnsZoomCopyAndAutoSizeFromTheRibbon()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            RunToResults(main, w)
            Dim res = w.CompareResults
            main.Size = New Size(1200, 900)
            For i = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(10) : Next
            Dim bars = CType(Ui.Field(res.ResultChart, "Bars"), IList)
            Dim bounds = CType(bars(3).GetType().GetField("Bounds", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(bars(3)), Rectangle)
            Dim tip As String = Nothing
            AddHandler res.ResultChart.ShowTooltip, Sub(o, e) tip = e.TooltipText
            Ui.Call_(res.ResultChart, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, bounds.Left + 2, bounds.Bottom - 2, 0))
            Assert.Equal("Tree.Results.Compare.Label.Unequal=1", tip)
            Assert.Empty(Ui.Boxes(Sub() Ui.Call_(res.ResultChart, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, bounds.Left + 2, bounds.Bottom - 2, 0))))
            Assert.Same(ResultNode(w, UnequalNode), res.ResultTree.SelectedNode)
            Assert.True(res.ResultGrid.Visible)

            ' Key columns: hidden until the results toggles show them.
            Dim grid = res.ResultGrid
            Assert.False(grid.Cols(res.Results.DataKeysCol).Visible)
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(32877))))
            Assert.True(grid.Cols(res.Results.DataKeysCol).Visible)
            Assert.False(grid.Cols(res.Results.MissingKeysCol).Visible)
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(32958))))
            Assert.True(grid.Cols(res.Results.MissingKeysCol).Visible AndAlso grid.Cols(res.Results.DuplicateKeysCol).Visible)

            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(29929))))
            Assert.True(res.TableCellZoom)
            Dim width = grid.Cols("name").Width
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(29567))))
            Assert.NotEqual(width, grid.Cols("name").Width)
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(30242))))
            Assert.Equal(CType(res.ResultTree.SelectedNode.Tag, CCompareNodeResults).OrderByClause, CType(grid.DataSource, DataView).Sort)
            grid.Row = 2
            grid.Col = grid.Cols("name").Index
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(28808))))
            Assert.Contains("Bobby", Clipboard.GetText())
            Clipboard.Clear()
            Ui.Call_(grid, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
            Assert.Equal("Bobby", Clipboard.GetText())
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Export_OpensTheExportDialogInFourFormats_ForTheResultsAndForASource()
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            RunToResults(main, w)
            Dim res = w.CompareResults
            Ui.Boxes(Sub() res.ResultTree.SelectedNode = ResultNode(w, UnequalNode))
            Dim modes As New List(Of String)
            For Each item In {27258, 27318, 27386, 27442}
                Assert.Equal({"dialog: frmExport"}, Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(item))))
                modes.Add(My.Forms.frmExport.ExportMode)
                Assert.Same(res.ResultGrid, My.Forms.frmExport.Grid)
            Next
            Assert.Equal({StringLookup.GetString(6938), StringLookup.GetString(6927), StringLookup.GetString(6953), StringLookup.GetString(6962)}, modes)
            Assert.Equal(2, My.Forms.frmExport.ExportTable.Rows.Count)

            ' On a source step the same item exports that source's grid; on the map step there is
            ' nothing to export.
            Ui.Boxes(Sub() w.DataSource1Button.PerformClick())
            Assert.Equal({"dialog: frmExport"}, Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(27258))))
            Assert.Same(w.LeftData.DataGrid, My.Forms.frmExport.Grid)
            Ui.Boxes(Sub() w.MapDataButton.PerformClick())
            Assert.StartsWith("msgNotImplemented ", Assert.Single(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(27258)))))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SavedProject_OpenedAgainFromTheRecentListAndTheOpenDialog_GivesTheSameMapAndResults()
        Dim file = Path.Combine(Path.GetTempPath(), "hG-compare-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim main = StartMain()
        Try
            Dim w = ToMapStep(main)
            RunToResults(main, w)
            Dim map = MapRows(w)
            Dim bars = ChartBars(w)
            Assert.Equal({"dialog: DialogForm"}, Dialogs(DialogResult.Yes, file, Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(27161))))
            Assert.True(IO.File.Exists(file))
            Assert.Equal(file, w.Title)
            Assert.Equal(Path.GetFileNameWithoutExtension(file), main.TopicBar.Pages(1).Links(0).Text)
            ' Ctrl+S saves again under the title without asking.
            IO.File.Delete(file)
            Assert.Empty(Ui.Boxes(Sub() Ui.Call_(main, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.S))))
            Assert.True(IO.File.Exists(file))

            For Each reopen As Action In {
                    Sub()
                        Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(26614)))
                        Application.DoEvents()
                        Dim label = Ui.AllControls(main.TopicBar).OfType(Of LinkLabel)().First(Function(l) l.Text = Path.GetFileNameWithoutExtension(file))
                        Assert.Empty(Ui.Boxes(Sub() Ui.Call_(label, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(label.Links(0)))))
                    End Sub,
                    Sub()
                        Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(26614)))
                        Dialogs(DialogResult.No, file, Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(26836)))
                    End Sub}
                reopen()
                ' Both sources reconnect, so the project opens at the compare step.
                Assert.Equal(CompareStepsEnum.CompareData, w.ActiveStep)
                Assert.Equal(ItemStateEnum.Opened, w.ItemState)
                Assert.Equal(map, MapRows(w))
                Assert.Empty(Ui.Boxes(Sub() w.CompareResults.btnGetDabasetA.PerformClick()))
                Ui.Boxes(Sub() w.ViewResultsButton.PerformClick())
                Assert.Equal(bars, ChartBars(w))
                Assert.Equal({"2/Source1/Bob", "2/Source2/Bobby"}, GridRows(w, UnequalNode))
            Next
        Finally
            main.Dispose()
            IO.File.Delete(file)
        End Try
    End Sub
End Class
