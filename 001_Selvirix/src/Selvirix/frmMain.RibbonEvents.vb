' Lets the ribbon switch the main form between a home pane, a compare view and a data explorer,
' and passes ribbon clicks on to whichever of those views matches the selected tab. A tab change
' goes through OnTabSelected to ShowActiveItem, which hides all three panes, shows one and records
' it in _activeItem. The button, toggle and combo handlers choose a target by the selected tab's
' ID and pass the control's Name, so each view decides the action itself. Event handlers catch
' their own errors, store the details in AppGlobal.LastError and show a message box, while
' ShowActiveItem wraps its error and rethrows it to the caller.
Imports System.Resources
Imports Compare
Imports TALBETOR
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Ribbon Manipulation "

    ''' <summary>
    ''' Reads or writes the Text of the left status bar label, found by a looked-up key; the CType
    ''' throws if the item under that key is not a RibbonLabel.
    ''' </summary>
    Public Property StatusBarLabelLeft() As String
        Get
            Return CType(StatusBar.LeftPaneItems(Compare.StringLookup.GetText(33026)), RibbonLabel).Text
        End Get
        Set(ByVal value As String)
            CType(StatusBar.LeftPaneItems(Compare.StringLookup.GetText(33026)), RibbonLabel).Text = value
        End Set
    End Property

    ''' <summary>
    ''' Same as StatusBarLabelLeft, but uses the right pane items and a different lookup key.
    ''' </summary>
    Public Property StatusBarLabelRight() As String
        Get
            Return CType(StatusBar.RightPaneItems(Compare.StringLookup.GetText(33051)), RibbonLabel).Text
        End Get
        Set(ByVal value As String)
            CType(StatusBar.RightPaneItems(Compare.StringLookup.GetText(33051)), RibbonLabel).Text = value
        End Set
    End Property

    Private Sub ShowActiveItem(ByVal item As ActiveItemEnum)
        Try
            ' All three panes are hidden before the Select, so at most one of them is visible once
            ' the matching case has run.
            HomeSplitter.Visible = False
            _compareView.Visible = False
            _dataExplorer.Visible = False

            Select Case item
                Case ActiveItemEnum.Home
                    ' When the home tab is entered, this toggle button on the home tab's group is
                    ' released if it is still pressed.
                    If CType(MainRibbon.Tabs(Compare.StringLookup.GetText(28182)).Groups(Compare.StringLookup.GetText(28282)).Items(Compare.StringLookup.GetText(28499)), RibbonToggleButton).Pressed Then
                        CType(MainRibbon.Tabs(Compare.StringLookup.GetText(28182)).Groups(Compare.StringLookup.GetText(28282)).Items(Compare.StringLookup.GetText(28499)), RibbonToggleButton).Pressed = False
                    End If
                    HomeSplitter.Visible = True
                    ' Home gives the compare view the Unknown step state, even though the view
                    ' stays hidden.
                    _compareView.ApplyStepState(CompareStepsEnum.Unknown)
                    _activeItem = ActiveItemEnum.Home
                Case ActiveItemEnum.DataExplorer
                    _dataExplorer.Visible = True
                    _dataExplorer.UpdateRibbonState()
                    _activeItem = ActiveItemEnum.DataExplorer
                Case ActiveItemEnum.Compare
                    _compareView.Visible = True
                    ' Re-applies the step the compare view last had, so its ribbon state matches
                    ' where the user left it.
                    _compareView.ApplyStepState(_compareView.ActiveStep)
                    _activeItem = ActiveItemEnum.Compare
                ' These items do nothing, so every pane stays hidden and _activeItem keeps its
                ' previous value.
                Case ActiveItemEnum.CompareObjects, ActiveItemEnum.MapData, ActiveItemEnum.Import, ActiveItemEnum.Transform, ActiveItemEnum.Template
            End Select
        Catch ex As Exception
            ' The panes are hidden again so a failure partway through does not leave one half
            ' shown; the original exception becomes the InnerException of the
            ' ApplicationException.
            HomeSplitter.Visible = False
            _compareView.Visible = False
            _dataExplorer.Visible = False
            Throw New ApplicationException(_errorResources.GetString(Compare.StringLookup.GetText(36784)), ex)
        End Try
    End Sub

    Private Sub OnTabSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainRibbon.SelectedTabChanged
        ' While _isStartupRunning is set, tab changes do not swap panes or change the cursor.
        If _isStartupRunning Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A tab ID that matches none of the three cases leaves the panes as they are.
            Select Case MainRibbon.SelectedTab.ID
                Case Compare.StringLookup.GetText(28182)
                    ShowActiveItem(ActiveItemEnum.Home)
                Case Compare.StringLookup.GetText(28682)
                    ShowActiveItem(ActiveItemEnum.DataExplorer)
                Case Compare.StringLookup.GetText(24818)
                    ShowActiveItem(ActiveItemEnum.Compare)
            End Select
        Catch ex As Exception
            ' LastError keeps the full ex.ToString, including the stack trace, while the message
            ' box shows only ex.Message; a rethrown ApplicationException from ShowActiveItem lands
            ' here.
            AppGlobal.LastError = Compare.StringLookup.GetText(36839) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36878)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Runs on success and on error, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Ribbon Events "

    Private Sub SaveDataSourceListAsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A Static local keeps the last saved path between clicks for this form instance; only
            ' its file name part pre-fills the dialog.
            Static lastFileName As String = ""
            Using dlg As New SaveFileDialog()

                ' With no recent data sources there is nothing to save, so the user is told and
                ' the dialog is never shown; leaving the Using block still disposes it.
                If _appSettings.MainForm.RecentDataSources.Count = 0 Then
                    MessageBox.Show(_mainResources.GetString(Compare.StringLookup.GetText(36250)), _mainResources.GetString(Compare.StringLookup.GetText(36295)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                dlg.Filter = Compare.StringLookup.GetText(36079)
                dlg.FilterIndex = 1
                If lastFileName <> "" Then
                    dlg.FileName = System.IO.Path.GetFileName(lastFileName)
                End If
                ' RestoreDirectory puts the process's current directory back after the dialog
                ' closes.
                dlg.RestoreDirectory = True
                dlg.Title = _mainResources.GetString(Compare.StringLookup.GetText(36295))

                If dlg.ShowDialog() = DialogResult.OK Then
                    Me.SaveRecentDataSources(dlg.FileName)
                    ' Updated only after SaveRecentDataSources returns, so a failed save keeps the
                    ' previous name for next time.
                    lastFileName = dlg.FileName
                End If
            End Using
        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetText(36332) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36387)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The sender must be a RibbonToggleButton. When pressed, the first topic page switches to
    ''' ImageListPrimary with one shared image. When released, it goes back to Images16 with an icon
    ''' chosen by each link's data source type.
    ''' </summary>
    Private Sub UpdateTopicLinkImages(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Starts True and is cleared after the first pressed click, so the message below appears
        ' once per form instance.
        Static startUp As Boolean = True

        Try
            Dim tb As RibbonToggleButton = CType(sender, RibbonToggleButton)

            If tb.Pressed Then
                ' A lone link with no Tag is left untouched in both branches; the released branch
                ' reads link.Tag as DataSettings, which that link does not have.
                If TopicBar.Pages(0).Links.Count = 1 AndAlso TopicBar.Pages(0).Links(0).Tag Is Nothing Then
                    'do not resize
                Else
                    TopicBar.Pages(0).ImageList = ImageListPrimary
                    'resize for active pane
                    Dim link As C1TopicLink
                    For Each link In TopicBar.Pages(0).Links
                        ' IndexOfKey returns -1 when the key is not in the image list, which
                        ' leaves the link with no image.
                        link.ImageIndex = ImageListPrimary.Images.IndexOfKey(Compare.StringLookup.GetText(17055))
                    Next
                End If


                If startUp Then
                    MessageBox.Show(_mainResources.GetString(Compare.StringLookup.GetText(36438)), _mainResources.GetString(Compare.StringLookup.GetText(36481)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    startUp = False
                End If
            Else
                If TopicBar.Pages(0).Links.Count = 1 AndAlso TopicBar.Pages(0).Links(0).Tag Is Nothing Then
                    'do nothing as before
                Else
                    TopicBar.Pages(0).ImageList = Images16
                    Dim link As C1TopicLink
                    For Each link In TopicBar.Pages(0).Links
                        ' Each link's Tag must be a DataSettings, because its DataSource type
                        ' picks the icon.
                        Dim linkOptions As DataSettings = CType(link.Tag, DataSettings)
                        Select Case linkOptions.DataSource.DataSourceType
                            Case DataSourceTypeEnum.Access
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21316))
                            Case DataSourceTypeEnum.ConnectString
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21432))
                            Case DataSourceTypeEnum.SQLServer
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21340))
                            Case DataSourceTypeEnum.Excel
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21355))
                            Case DataSourceTypeEnum.Text
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21327))
                            Case DataSourceTypeEnum.Xml
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21415))
                            Case DataSourceTypeEnum.Oracle
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(21449))
                            ' Any source type not listed above gets a generic icon key.
                            Case Else
                                link.ImageIndex = Images16.Images.IndexOfKey(Compare.StringLookup.GetText(3214))
                        End Select
                    Next
                End If
            End If
        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetText(36518) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36575)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the original sender and event args on unchanged, so the receiving view can inspect
    ''' the control that fired.
    ''' </summary>
    Friend Sub RouteTabEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Select Case MainRibbon.SelectedTab.ID
                Case Compare.StringLookup.GetText(24818)
                    _compareView.HandleActiveViewEvent(sender, e)
                Case Compare.StringLookup.GetText(28682)
                    _dataExplorer.HandleSelectedTabEvent(sender, e)
                Case Else
                    ' Tabs other than the two view tabs get an informational message instead of an
                    ' error.
                    MessageBox.Show(_mainResources.GetString(Compare.StringLookup.GetText(1508)), _mainResources.GetString(Compare.StringLookup.GetText(1541)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetText(36628) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36683)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' handles RibbonButtons
    Friend Sub DispatchButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The cast happens before the cursor changes; if the sender is not a RibbonButton, the
            ' error is reported and the Finally still resets the cursor.
            Dim tb As RibbonButton = CType(sender, RibbonButton)
            Me.Cursor = Cursors.WaitCursor

            ' The button's Name is the command key each view interprets; on any other tab the
            ' click does nothing.
            Select Case MainRibbon.SelectedTab.ID
                Case Compare.StringLookup.GetText(24818)
                    _compareView.ExecuteRibbonCommand(tb.Name)
                Case Compare.StringLookup.GetText(28682)
                    _dataExplorer.ExecuteColumnCommand(tb.Name)
            End Select

        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetText(36734) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36761)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Friend Sub DispatchToggleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Passes the toggle's Name and its new Pressed state, so the view sets an option to
            ' match the button rather than flipping it.
            Dim tb As RibbonToggleButton = CType(sender, RibbonToggleButton)
            Me.Cursor = Cursors.WaitCursor

            Select Case MainRibbon.SelectedTab.ID
                Case Compare.StringLookup.GetText(24818)
                    _compareView.ApplyDataOption(tb.Name, tb.Pressed)
                Case Compare.StringLookup.GetText(28682)
                    _dataExplorer.SetTreeOption(tb.Name, tb.Pressed)
            End Select

        Catch ex As Exception
            ' Uses the same lookup keys as the button and combo dispatchers, so the stored error
            ' does not show which kind of control failed.
            AppGlobal.LastError = Compare.StringLookup.GetText(36734) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36761)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub DispatchComboChange(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The sender must be a RibbonComboBox; its Name says which setting changed and
            ' SelectedIndex carries the chosen entry.
            Dim cb As RibbonComboBox = CType(sender, RibbonComboBox)
            Me.Cursor = Cursors.WaitCursor

            Select Case MainRibbon.SelectedTab.ID
                Case Compare.StringLookup.GetText(24818)
                    ' On the compare tab the index becomes the compare view's clipboard mode; on
                    ' the data explorer tab it sets that view's clipboard copy mode.
                    _compareView.ApplyClipboardMode(cb.Name, cb.SelectedIndex)
                Case Compare.StringLookup.GetText(28682)
                    _dataExplorer.SetClipboardCopyMode(cb.Name, cb.SelectedIndex)
            End Select
        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetText(36734) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(Compare.StringLookup.GetText(36761)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetText(1967) & _errorResources.GetString(Compare.StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
End Namespace
