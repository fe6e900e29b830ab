' Handles the main form's topic bar, which lists recent data sources and recent comparisons. It
' also loads and saves the recent data source list as XML, and shows or hides a loading overlay. A
' link click either opens its item or, when a ribbon toggle is pressed, removes it after the user
' confirms. Both opening paths show the overlay and force a repaint before the slow load, and the
' Finally block always hides it again. The form's settings object holds the recent list and the
' topic bar shows it in reverse order.
#Region "Imports"
Imports C1.Win.C1Ribbon
Imports System.Xml.Serialization
Imports System.IO
#End Region

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Initialize Main Form"
#Region "File Menu Handlers"
    Private Sub OnTopicBarClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.C1TopicBarClickEventArgs) Handles TopicBar.LinkClick
        Try
            ' Page 0 holds data source links tagged with DataSettings, and page 1 holds comparison
            ' links tagged with a value passed as text to LoadComparison.
            Select Case e.Page.Index
                Case 0
                    If Not e.Link.Tag Is Nothing Then
                        ' While this ribbon toggle is pressed, a click removes the link from the
                        ' recent list instead of opening it.
                        If CType(Me.MainRibbon.Tabs(StringLookup.Decode(28182)).Groups(StringLookup.Decode(28282)).Items(StringLookup.Decode(28499)), RibbonToggleButton).Pressed Then
                            If MessageBox.Show(_mainResources.GetString("msgConfirmMainFormText") + _
                                   Environment.NewLine + Environment.NewLine + _
                                   e.Link.Text + _
                                    "?" + Environment.NewLine + Environment.NewLine + _
                                    _mainResources.GetString("msgConfirmMainFormText2"), _
                                    _mainResources.GetString("msgConfirmMainFormText3"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                ' Links are shown newest-first, in reverse order of the list. With
                                ' 5 entries, link index 0 maps to list index 5 - 1 - 0 = 4.
                                _appSettings.MainForm.RecentDataSources.RemoveAt(_appSettings.MainForm.RecentDataSources.Count - 1 - e.Link.Index)
                                Me.TopicBar.Pages(0).Links.Remove(e.Link)
                                ' An emptied page gets a single untagged placeholder link so the
                                ' bar is never blank.
                                If Me.TopicBar.Pages(0).Links.Count = 0 Then
                                    Me.TopicBar.Pages(0).ImageList = Me.Images16
                                    Me.TopicBar.Pages(0).Links.Add(New C1.Win.C1Command.C1TopicLink(_mainResources.GetString("caption_301"), _mainResources.GetString("caption_302") + Chr(9) + Chr(9) + _mainResources.GetString("caption_303") + Chr(9) + Chr(9), Me.Images16.Images.IndexOfKey("DataSource.png"), Nothing))
                                End If
                                ' Leaving here still runs the Finally block, which restores the
                                ' cursor and hides the overlay.
                                Exit Sub
                            End If
                        Else
                            Me.Cursor = Cursors.WaitCursor
                            ' The overlay is shown and painted before the load starts, because the
                            ' UI thread is blocked while the data tab opens.
                            SetOverlayState("GridGroupMain")
                            Me.MainRibbon.SelectedTab = MainRibbon.Tabs(StringLookup.Decode(28682))
                            Me.Invalidate()
                            ' Invalidate followed by Update forces a synchronous repaint, so the
                            ' form and overlay are drawn before the blocking call.
                            Me.Update()
                            _compareView.Invalidate()
                            _compareView.Update()
                            _dataExplorer.OpenDataTab(CType(e.Link.Tag, TALBETOR.DataSettings))
                            _dataExplorer.Invalidate()
                            _dataExplorer.Update()

                            ' Records the opened source in the recent list after loading succeeds.
                            ' If the load throws, this line is skipped.
                            UpdateRecentDataSource(CType(e.Link.Tag, TALBETOR.DataSettings))

                        End If
                    Else
                        OnNewDataTabClick(Nothing, Nothing)
                    End If
                Case 1
                    If Not e.Link.Tag Is Nothing Then
                        ' Gives the user a chance to save first. Cancel or Abort stops the load,
                        ' and any other answer continues.
                        Dim res As DialogResult = PromptSave(TALBETOR.SaveTypeEnum.Request)
                        Select Case res
                            Case Windows.Forms.DialogResult.Cancel, Windows.Forms.DialogResult.Abort
                                Exit Sub
                        End Select
                        Me.Cursor = Cursors.WaitCursor
                        SetOverlayState("FileGroupMain")
                        Me.MainRibbon.SelectedTab = MainRibbon.Tabs(StringLookup.Decode(24818))
                        Me.Invalidate()
                        Me.Update()

                        Me._compareView.Invalidate()
                        Me._compareView.Update()
                        Me._compareView.LoadComparison(e.Link.Tag.ToString)
                        Me._compareView.Invalidate()
                        Me._compareView.Update()

                        ' Adds the comparison to the recent list after it has loaded.
                        AddRecentCompare(e.Link.Tag.ToString)

                    Else
                        OnCompareClick(Nothing, Nothing)
                    End If
            End Select
        Catch ex As Exception
            ' The full exception text is kept in LastError, while the message box shows only the
            ' short message.
            LastError = "Error loading from topic bar: " & ex.ToString
            Dim dr As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("msgErrorLoadsource"), _
                                                      ex.Message, ""),
                                              Application.ProductName & " " & _errorResources.GetString("msgErrorCaption"),
                                              MessageBoxButtons.OK,
                                              MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            SetOverlayState("GridGroupStarting")
        End Try
    End Sub

    ''' <summary>
    ''' Reads a list of recent data source paths from a file and re-populates the CDU.
    ''' </summary>
    ''' <param name="filename">The file to read the list from. Nothing is loaded if it does not exist.</param>
    Friend Sub LoadRecentDataSources(ByVal filename As String, Optional ByVal limitAdditionalSources As Boolean = False)
        ' A missing file leaves the current recent list unchanged.
        If Not IO.File.Exists(filename) Then Exit Sub

        Dim recents As New List(Of TALBETOR.DataSettings)
        Using txr As New StreamReader(filename)
            ' The serializer is built from the list's own type, so the file must contain a
            ' serialized List of DataSettings.
            Dim ser As New XmlSerializer(recents.GetType)
            recents = CType(ser.Deserialize(txr), List(Of TALBETOR.DataSettings))
        End Using

        _appSettings.MainForm.RecentDataSources.Clear()
        _appSettings.MainForm.RecentDataSources = recents

        ' Only callers that pass True get the count check against MaxRecentDataSources.
        If limitAdditionalSources Then
            If recents.Count > _appSettings.MainForm.MaxRecentDataSources Then
                If MessageBox.Show(_mainResources.GetString("msgExcessDataSources"), _
                     _mainResources.GetString("msgSubExcessDataSources"), _
                     MessageBoxButtons.YesNo,
                     MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    ' Choosing Yes keeps every entry by raising the maximum to the loaded count.
                    _appSettings.MainForm.MaxRecentDataSources = recents.Count
                Else
                    ' Otherwise entries are dropped from the front of the list, which the topic
                    ' bar shows last. For example, with 12 entries and a maximum of 10, indexes 0
                    ' and 1 are removed.
                    While recents.Count > _appSettings.MainForm.MaxRecentDataSources
                        recents.RemoveAt(0)
                    End While
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the file as the new default recent datasources.
    ''' </summary>
    Friend Sub SaveRecentDataSources(ByVal filename As String)

        ' The loop runs backwards so that RemoveAt does not shift entries that have not been
        ' checked yet.
        For di = _appSettings.MainForm.RecentDataSources.Count - 1 To 0 Step -1
            ' Entries without a DataSource are dropped before saving, so they never reach the
            ' file.
            If _appSettings.MainForm.RecentDataSources.Item(di).DataSource Is Nothing Then
                _appSettings.MainForm.RecentDataSources.RemoveAt(di)
            End If
        Next

        ' The StreamWriter replaces any existing file content with the current list.
        Using fs As StreamWriter = New StreamWriter(filename)
            Dim x As New XmlSerializer(_appSettings.MainForm.RecentDataSources.GetType)
            x.Serialize(fs, _appSettings.MainForm.RecentDataSources)
        End Using
    End Sub
#End Region

#Region "My Change Form Handlers"
    Private Sub CenterOverlayPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Centers the panel on the form. For example, a form width of 800 and a panel width of
            ' 200 give Left = 400 - 100 = 300.
            Me.OverlayPanel.Left = CInt(Me.Width / 2) - (CInt(Me.OverlayPanel.Width / 2))
            Me.OverlayPanel.Top = (CInt(Me.Height / 2) - CInt(Me.OverlayPanel.Height / 2))
        Catch ex As Exception
            ' If the calculation throws, the panel falls back to a fixed position.
            Me.OverlayPanel.Left = 100
            Me.OverlayPanel.Top = 200
        End Try

    End Sub

    ''' <summary>
    ''' Both loading states show the overlay with their own message and paint it at once.
    ''' "GridGroupStarting", or any other value, hides it.
    ''' </summary>
    Private Sub SetOverlayState(ByVal stat As String)
        Try
            Select Case stat
                Case "FileGroupMain"
                    Me.TransparentOverlay.Visible = True
                    Me.OverlayLabel.Text = _mainResources.GetString("LoadingUserMessageFinish")
                    Me.OverlayPanel.Visible = True
                    Me.OverlayPanel.Invalidate()
                    Me.OverlayPanel.Update()
                Case "GridGroupMain"
                    Me.TransparentOverlay.Visible = True
                    Me.OverlayLabel.Text = _mainResources.GetString("LoadingUserMessage")
                    Me.OverlayPanel.Visible = True
                    Me.OverlayPanel.Invalidate()
                    Me.OverlayPanel.Update()
                Case "GridGroupStarting"
                    Me.TransparentOverlay.Visible = False
                    OverlayPanel.Visible = False
                Case Else
                    Me.TransparentOverlay.Visible = False
                    OverlayPanel.Visible = False
            End Select
        Catch ex As Exception
            ' Any failure while switching state leaves the overlay hidden rather than stuck on
            ' screen.
            Me.TransparentOverlay.Visible = False
            Me.OverlayPanel.Visible = False
        End Try
    End Sub

#Region "Load Ribbon Tab from Button Clicked"
    ''' <summary>
    ''' Resets the size of every info button except the given one.
    ''' </summary>
    ''' <param name="buttonName">The name of the button whose size is kept.</param>
    Private Sub ResetInfoButtonSizes(ByVal buttonName As String) Handles GettingStartedButton.Active, DataExplorerButton.Active, CustomizeDisplayButton.Active, InfoButton04.Active, InfoButton05.Active, ExportButton.Active, CopyButton.Active, ExpressionsButton.Active, ColFormatButton.Active, FilterButton.Active, InfoButton11.Active, InfoButton12.Active, DataNavButton.Active, CompareButton.Active, InfoButton15.Active
        ' Each button is compared by its Name against the one that raised Active. A name that
        ' matches no button resets every button's size.
        If Me.GettingStartedButton.Name <> buttonName Then
            Me.GettingStartedButton.ResetSize()
        End If
        If Me.DataExplorerButton.Name <> buttonName Then
            Me.DataExplorerButton.ResetSize()
        End If
        If Me.CompareButton.Name <> buttonName Then
            Me.CompareButton.ResetSize()
        End If
        If Me.DataNavButton.Name <> buttonName Then
            Me.DataNavButton.ResetSize()
        End If
        If Me.InfoButton12.Name <> buttonName Then
            Me.InfoButton12.ResetSize()
        End If
        If Me.InfoButton11.Name <> buttonName Then
            Me.InfoButton11.ResetSize()
        End If
        If Me.FilterButton.Name <> buttonName Then
            Me.FilterButton.ResetSize()
        End If
        If Me.ColFormatButton.Name <> buttonName Then
            Me.ColFormatButton.ResetSize()
        End If
        If Me.ExpressionsButton.Name <> buttonName Then
            Me.ExpressionsButton.ResetSize()
        End If
        If Me.CopyButton.Name <> buttonName Then
            Me.CopyButton.ResetSize()
        End If
        If Me.ExportButton.Name <> buttonName Then
            Me.ExportButton.ResetSize()
        End If
        If Me.InfoButton05.Name <> buttonName Then
            Me.InfoButton05.ResetSize()
        End If
        If Me.InfoButton04.Name <> buttonName Then
            Me.InfoButton04.ResetSize()
        End If
        If Me.CustomizeDisplayButton.Name <> buttonName Then
            Me.CustomizeDisplayButton.ResetSize()
        End If
        If Me.InfoButton15.Name <> buttonName Then
            Me.InfoButton15.ResetSize()
        End If
    End Sub
#End Region
#End Region
#End Region
End Class
End Namespace
