Imports Selvirix

Public Class MainWindowTests
    <Fact>
    Public Sub LicenceCheck_RefusesOnlineAndOffline()
        For Each offline In {False, True}
            Dim state = LicenseStateEnum.Unknown
            AppGlobal.CheckLicense(state, offline)
            Assert.Equal(LicenseStateEnum.UserExit, state)
        Next
    End Sub

    <Fact>
    Public Sub MainWindow_BehindTheCheck_ShowsRibbonTilesAndTopicBar()
        Dim main As frmMain = Nothing
        Dim boxes = Ui.Boxes(Sub()
                                 main = Ui.StartBehindCheck()
                                 main.Show()
                                 Application.DoEvents()
                             End Sub)
        Try
            Assert.Empty(boxes)
            Assert.NotNull(main.MainRibbon.Tabs(StringLookup.GetString(28182)))
            Assert.NotNull(main.MainRibbon.Tabs(StringLookup.GetString(28682)))
            Assert.True(main.HomeSplitter.Visible)
            Assert.Equal(15, main.LayoutPanel.Controls.OfType(Of ucInfoButton)().Count(Function(t) t.Visible))
            Assert.NotEqual(0, main.TopicBar.Pages.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EveryScreen_OpensFromWhereTheCodeOpensIt()
        Dim main As frmMain = Nothing
        Ui.Boxes(Sub()
                     main = Ui.StartBehindCheck()
                     main.Show()
                 End Sub)
        Try
            Dim explorer = CType(Ui.Field(main, "_dataExplorer"), ucDataExplorer)
            Assert.Empty(Ui.Boxes(Sub() Ui.Click(main.MainRibbon, StringLookup.GetString(26697))))
            Dim data = CType(explorer.DataTabControl.SelectedTab.Controls(0), ucData)
            Assert.NotNull(data.DataSourcesControl)
            data.DataGrid.DataSource = New DataTable()
            data.DataGrid.Visible = True
            Assert.Equal({"dialog: frmExport"}, Ui.Boxes(Sub() data.ExportGridView()))

            Assert.Empty(Ui.Boxes(Sub() Ui.Call_(main, "ShowActiveItem", ActiveItemEnum.Compare)))
            Dim wizard = CType(Ui.Field(main, "_compareView"), Compare.CompareStepsControl)
            Assert.True(wizard.Visible)
            Assert.NotNull(wizard.MatchView)
            Assert.NotNull(wizard.CompareResults)

            Assert.Equal({"dialog: frmOptions"}, Ui.Boxes(Sub() Ui.Call_(main, "OnOptionsClick", Nothing, EventArgs.Empty)))
            Assert.Equal({"dialog: frmAbout"}, Ui.Boxes(Sub() Ui.Call_(main, "OnAboutClick", Nothing, EventArgs.Empty)))
            AppGlobal.LastError = "earlier error"
            Assert.Equal({"dialog: frmLastError"}, Ui.Boxes(Sub() Ui.Call_(main, "ShowErrorDetails", Nothing, EventArgs.Empty)))
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
