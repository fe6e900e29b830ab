' Builds the main form's status bar labels, restores window layout and theme from a saved XML
' settings file, and handles the About, Exit, Options, new data tab and compare ribbon commands.
' RestoreWindowState calls LoadSettings first, and both then work on the shared _appSettings
' object that the options dialog also receives and edits. After the options dialog closes,
' OnOptionsClick re-applies only the setting groups flagged as applied and saves once if anything
' changed. Each command handler records the full exception in AppGlobal.LastError and shows only
' its message to the user.
Imports C1.Win.C1TrueDBGrid
Imports C1.Util.Win
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one empty label to the left status pane and one to the right; the names come from the
    ''' string lookup so other code can find the labels by name and fill them in later.
    ''' </summary>
    Private Sub AddStatusBarLabels()

        Dim lbl As New C1.Win.C1Ribbon.RibbonLabel()
        lbl.Text = ""
        lbl.Name = Compare.StringLookup.GetString(33026)
        ' The tooltip copies the text as it is now, which is empty, so it does not follow later
        ' text changes.
        lbl.ToolTip = lbl.Text
        Dim index As Int32 = Me.StatusBar.LeftPaneItems.Add(lbl)

        ' Add a standard Ribbon label:
        lbl = New C1.Win.C1Ribbon.RibbonLabel()
        lbl.Text = ""
        lbl.Name = Compare.StringLookup.GetString(33051)
        lbl.ToolTip = lbl.Text
        Me.StatusBar.RightPaneItems.Add(lbl)
    End Sub

    ''' <summary>
    ''' Settings that are applied no matter what (splitter, QAT, window state, styles) are applied
    ''' before the position check finishes; BadSetting only decides whether the saved size and
    ''' position are used.
    ''' </summary>
    Private Sub RestoreWindowState()

        ' twk the form dimensions - taking into account current monitor environent
        ' and where the form was sitting last time it was left
        ' if all good, then take the recorded dimensions, ('else' do nothing form is sized ok)

        Dim BadSetting As Boolean = False

        ' Only FileNotFoundException is caught here, so a missing file leaves the form with its
        ' designer size and default styles, while any other load or deserialize error propagates
        ' to the caller.
        Try
            LoadSettings()
        Catch ex As System.IO.FileNotFoundException
            Exit Sub
        End Try

        With _appSettings
            If _appSettings.RetrievedSettings Then
                Dim screenList As Screen() = System.Windows.Forms.Screen.AllScreens
                Dim currentScreen As Screen
                ' A saved screen index past the end of the current screen list, for example index
                ' 1 after a second monitor is removed, falls back to the primary screen.
                If (.MainForm.ScreenIndex < Screen.AllScreens.Count) Then
                    currentScreen = screenList(.MainForm.ScreenIndex)
                Else
                    currentScreen = Screen.PrimaryScreen
                End If

                'are the settings reasonable
                If (.MainForm.Left <= 0 Or .MainForm.Left >= currentScreen.Bounds.Right) Then BadSetting = True
                If (.MainForm.Top >= currentScreen.Bounds.Bottom) Then BadSetting = True

                ' Example: with screen bounds Right = 1920, a saved Left of 100 and Width of 1900
                ' gives 2000 > 1920, so the saved size and position are dropped and the form keeps
                ' its current bounds.
                If (.MainForm.Left + .MainForm.Width) > currentScreen.Bounds.Right Then BadSetting = True
                If (.MainForm.Top + .MainForm.Height) > currentScreen.Bounds.Bottom Then BadSetting = True
                ' The saved splitter distance is used only if it lies between the panel minimum
                ' and 100 pixels short of the splitter's current width; for a width of 800 and a
                ' minimum of 25, that means 25 to 700.
                If (.MainForm.HomeSplitter >= HomeSplitter.Panel1MinSize And .MainForm.HomeSplitter <= HomeSplitter.Width - 100) Then
                    HomeSplitter.SplitterDistance = .MainForm.HomeSplitter
                End If

                'Attempt to set QAT Items
                MainRibbon.QatItemIDs = .MainForm.QATItems

                ' re-size the form to the last recorded setting
                Me.WindowState = .MainForm.WindowState

                MainRibbon.VisualStyle = .MainForm.VisualStyle
                StatusBar.VisualStyle = .MainForm.VisualStyle
                MainRibbon.ApplicationMenu.ColoredButton = .MainForm.ApplicationMenuButtonColor
                RebuildRecentCompareLinks()
                ' The ribbon and status bar take the saved style directly, but TopicBar uses a
                ' different enum, so each ribbon style is mapped to a TopicBar style and a button
                ' color set; styles not listed leave TopicBar and the button colors unchanged.
                Select Case .MainForm.VisualStyle
                    Case C1.Win.C1Ribbon.VisualStyle.Office2007Black
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
                        ApplyButtonColors(Compare.StringLookup.GetString(33078))
                    Case C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
                        ApplyButtonColors(Compare.StringLookup.GetString(33109))
                    Case C1.Win.C1Ribbon.VisualStyle.Office2007Silver
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Silver
                        ApplyButtonColors(Compare.StringLookup.GetString(33138))
                    Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
                        ApplyButtonColors(Compare.StringLookup.GetString(33171))
                    Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                        ApplyButtonColors(Compare.StringLookup.GetString(33202))
                    Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Silver
                        ApplyButtonColors(Compare.StringLookup.GetString(33138))
                    Case C1.Win.C1Ribbon.VisualStyle.Windows7
                        TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                        ApplyButtonColors(Compare.StringLookup.GetString(33202))
                End Select
            Else
                ' no saved settings, use the default look
                MainRibbon.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
                StatusBar.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
                TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
                ApplyButtonColors(Compare.StringLookup.GetString(33078))
                RebuildRecentCompareLinks()
                Exit Sub
            End If

            ' BadSetting is still False here only if every bounds check above passed for the
            ' chosen screen.
            If BadSetting = False Then
                ' reinstate form position previous to last form close
                Me.Width = .MainForm.Width
                Me.Height = .MainForm.Height
                Me.Left = .MainForm.Left
                Me.Top = .MainForm.Top
            End If
        End With

    End Sub

    ''' <summary>
    ''' Reads the settings file from SettingsFolder, naming it after the application title; if the
    ''' file is absent, _appSettings is left exactly as it was.
    ''' </summary>
    Private Sub LoadSettings()

        ' retrieve a file containing the last saved form size and the folder locations
        ' if the file does not exist just continue without it

        Dim fileName As String

        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(AppSettings))

        fileName = SettingsFolder & Compare.StringLookup.GetString(24475) & _
            My.Application.Info.Title & Compare.StringLookup.GetString(24511)

        If System.IO.File.Exists(fileName) Then
            ' The stream is disposed by Using even when deserialization throws, and that exception
            ' reaches RestoreWindowState.
            Using reader As New System.IO.FileStream(fileName, IO.FileMode.Open)
                _appSettings = CType(serializer.Deserialize(reader), AppSettings)
                ' Tags the loaded object with where it came from, overriding whatever value the
                ' file held.
                _appSettings.SettingsSource = Compare.StringLookup.GetString(26535)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Shows the About dialog modally with a fresh resources object on every call, so it always
    ''' sees the current _appSettings.
    ''' </summary>
    Private Sub OnAboutClick(ByVal sender As Object, ByVal e As EventArgs)

        Try

            My.Forms.frmAbout.Resources = New CFormResources

            With My.Forms.frmAbout.Resources

                .MainResources = _mainResources        ' refer to this object for base resources
                .ErrorResources = _errorResources      ' will call internal resources
                .ApplicatonSettings = _appSettings

            End With

            ' set the text to Main form text
            My.Forms.frmAbout.Text = Me.Text
            My.Forms.frmAbout.Icon = Me.Icon

            My.Forms.frmAbout.ShowDialog()

        Catch ex As Exception

            ' The full exception text is kept in LastError for diagnosis, while the message box
            ' shows only ex.Message inside the formatted error resource.
            AppGlobal.LastError = Compare.StringLookup.GetString(33231) & ex.ToString

            Dim dr As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetString(33264)), ex.Message, ""),
                                                     Application.ProductName & Compare.StringLookup.GetString(1967) & _errorResources.GetString(Compare.StringLookup.GetString(4793)),
                                                     MessageBoxButtons.OK,
                                                     MessageBoxIcon.Information)

        End Try

    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Applies whatever the options dialog changed, grouped by the three Applied flags, then saves
    ''' once at the end.
    ''' </summary>
    Private Sub OnOptionsClick(ByVal sender As Object, ByVal e As EventArgs)

        ' tidy up after the options form is closed and exited

        Try
            ' The recent-list limits are read before the dialog opens so they can be compared with
            ' the values in _appSettings afterwards.
            Dim maxCompares As Int32 = _appSettings.MainForm.MaxRecentCompares
            Dim maxSources As Int32 = _appSettings.MainForm.MaxRecentDataSources
            Dim saveNeeded As Boolean = False

            ' The dialog's resources are built only the first time, when Resources is Nothing;
            ' later calls reuse the same object and its settings reference.
            If My.Forms.frmOptions.Resources Is Nothing Then
                My.Forms.frmOptions.Resources = New CFormResources

                With My.Forms.frmOptions.Resources

                    .MainResources = _mainResources        ' refer to this object for base resources
                    .ErrorResources = _errorResources      ' will call internal resources

                    ' refer to this object for images
                    .ImageResources.img16 = Me.Images16
                    .ImageResources.img24 = Me.Images24
                    .ImageResources.img32 = Me.Images32
                    .ImageResources.imgStd16 = Me.ImageListPrimary
                    .ImageResources.imgStd32 = Me.ImageListSecondary
                    .ApplicatonSettings = _appSettings
                End With

            End If

            ' The flags are cleared before each showing, so only changes applied during this
            ' showing are acted on; the returned DialogResult is not used for this decision.
            My.Forms.frmOptions.GeneralApplied = False
            My.Forms.frmOptions.DataApplied = False
            My.Forms.frmOptions.CompareApplied = False

            My.Forms.frmOptions.Icon = Me.Icon

            Dim dr As DialogResult = My.Forms.frmOptions.ShowDialog()

            If My.Forms.frmOptions.GeneralApplied = True Then
                With _appSettings
                    ' change visual styles if different to last time
                    MainRibbon.VisualStyle = .MainForm.VisualStyle
                    MainRibbon.ApplicationMenu.ColoredButton = .MainForm.ApplicationMenuButtonColor
                    ' This check reads MainRibbon.VisualStyle, which was just set from the
                    ' settings on the line above.
                    If MainRibbon.VisualStyle <> C1.Win.C1Ribbon.VisualStyle.Windows7 Then MainRibbon.ApplicationMenu.Win7Look = True
                    StatusBar.VisualStyle = .MainForm.VisualStyle

                    ' refresh the views to the new style
                    _compareView.ApplyColors()
                    _dataExplorer.ApplyVisualStyleToTabs()

                    Select Case .MainForm.VisualStyle
                        Case C1.Win.C1Ribbon.VisualStyle.Office2007Black
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
                            Me.ApplyButtonColors(Compare.StringLookup.GetString(33078))
                        Case C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
                            ApplyButtonColors(Compare.StringLookup.GetString(33109))
                        Case C1.Win.C1Ribbon.VisualStyle.Office2007Silver
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Silver
                            ApplyButtonColors(Compare.StringLookup.GetString(33138))
                        Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
                            ApplyButtonColors(Compare.StringLookup.GetString(33171))
                        Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                            ApplyButtonColors(Compare.StringLookup.GetString(33202))
                        Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Silver
                            ApplyButtonColors(Compare.StringLookup.GetString(33138))
                        Case C1.Win.C1Ribbon.VisualStyle.Windows7
                            TopicBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                            ApplyButtonColors(Compare.StringLookup.GetString(33202))
                    End Select

                    ' The links are rebuilt only when the limit shrank; for example, going from 10
                    ' to 5 rebuilds the list, while going from 5 to 10 leaves it as it is.
                    If maxCompares > _appSettings.MainForm.MaxRecentCompares Then
                        ' Oh dear, out with the old in with the new
                        RebuildRecentCompareLinks()
                    End If

                    If maxSources > _appSettings.MainForm.MaxRecentDataSources Then
                        ' Oh dear, out with the old in with the new
                        RebuildRecentDataSourceLinks()
                    End If

                    If .MainForm.ClearRecentCompares = True Then
                        ' The clear request is reset before acting, so it works as a one-shot flag
                        ' and is not saved as still pending.
                        .MainForm.ClearRecentCompares = False
                        _appSettings.MainForm.RecentCompares.Clear()
                        RebuildRecentCompareLinks()
                    End If

                    If .MainForm.ClearRecentDataSources = True Then
                        .MainForm.ClearRecentDataSources = False
                        _appSettings.MainForm.RecentDataSources.Clear()
                        RebuildRecentDataSourceLinks()
                    End If

                End With
                saveNeeded = True
            End If

            If My.Forms.frmOptions.CompareApplied = True Then
                ' Compare options affect results already on screen, so they are recomputed
                ' immediately.
                _compareView.RefreshCompareResults()
                saveNeeded = True
            End If

            If My.Forms.frmOptions.DataApplied = True Then
                ' Each database list is replaced with a new empty list rather than cleared in
                ' place, and the one-shot flag is reset first.
                If _appSettings.Data.ClearDBLists = True Then
                    _appSettings.Data.ClearDBLists = False
                    _appSettings.Data.AccessList = New List(Of String)
                    _appSettings.Data.ExcelList = New List(Of String)
                    _appSettings.Data.OracleDBList = New List(Of String)
                End If
                saveNeeded = True
            End If

            ' SaveSettings runs at most once, even when all three groups were applied.
            If saveNeeded Then
                ' something changed, save the settings
                SaveSettings()
            End If

        Catch ex As Exception

            AppGlobal.LastError = Compare.StringLookup.GetString(33293) & ex.ToString

            Dim dr As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetString(33336)), ex.Message, ""),
                                                     Application.ProductName & Compare.StringLookup.GetString(1967) & _errorResources.GetString(Compare.StringLookup.GetString(4793)),
                                                     MessageBoxButtons.OK,
                                                     MessageBoxIcon.Information)

        End Try

    End Sub

    Private Sub OnBlankClick(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Selects the data ribbon tab first, then asks the data explorer to open a new tab.
    ''' </summary>
    Private Sub OnNewDataTabClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me.Cursor = Cursors.WaitCursor
            ' open up the data tab and start a new one
            MainRibbon.Tabs(Compare.StringLookup.GetString(28682)).Selected = True
            _dataExplorer.NewDataTab()
        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetString(33375) & ex.ToString
            Dim dr As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetString(33416)), ex.Message, ""),
                                                         Application.ProductName & Compare.StringLookup.GetString(1967) & _errorResources.GetString(Compare.StringLookup.GetString(4793)),
                                                         MessageBoxButtons.OK,
                                                         MessageBoxIcon.Information)
        Finally
            ' The Finally block restores the default cursor even when opening the tab fails.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Starts a new compare unless the compare view is step-locked or the user cancels the save
    ''' prompt.
    ''' </summary>
    Private Sub OnCompareClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' While the compare view is step-locked, the user only gets a warning and nothing is
            ' reset.
            If _compareView.IsStepLocked Then
                Dim dr As DialogResult = MessageBox.Show(_mainResources.GetString(Compare.StringLookup.GetString(33453)),
                                                   _mainResources.GetString(Compare.StringLookup.GetString(33494)),
                                                   MessageBoxButtons.OK,
                                                   MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Cancel or Abort from the save prompt stops the command; any other result, such as
            ' saving or declining to save, goes on to select the compare tab and reset the view.
            Select Case PromptSave(TALBETOR.SaveTypeEnum.Request)
                Case DialogResult.Cancel, DialogResult.Abort
                    Exit Sub
                Case Else
                    MainRibbon.Tabs(Compare.StringLookup.GetString(24818)).Selected = True
                    _compareView.ResetView()
            End Select

        Catch ex As Exception

            AppGlobal.LastError = Compare.StringLookup.GetString(33529) & ex.ToString

            Dim dr As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetString(33564)), ex.Message, ""),
                                                     Application.ProductName & Compare.StringLookup.GetString(1967) & _errorResources.GetString(Compare.StringLookup.GetString(4793)),
                                                     MessageBoxButtons.OK,
                                                     MessageBoxIcon.Information)

        End Try

    End Sub

    Private Sub OnSpareClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
End Namespace
