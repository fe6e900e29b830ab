' Hosts a set of data views, one ucData control per docking tab page, and keeps the main form's
' ribbon and status bar in step with whichever tab is selected. NewDataTab creates tabs, either
' blank or from a DataSettings, and OpenDataTab reuses an open tab whose settings carry the same
' ID. Each new ucData has its RefreshRibbon, ModifyTabCaption and UpdateData events wired back
' here, so the child view drives ribbon refreshes, tab captions and tab icons. Ribbon commands
' flow the other way through ExecuteColumnCommand, SetTreeOption and SetClipboardCopyMode, which
' change the selected tab's ucData or its Settings. Most methods assume that each tab page's first
' control is a ucData, and that MainForm is assigned before the ribbon or status bar is touched.
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports TALBETOR

Namespace Selvirix
Public Class ucDataExplorer
    ''' <summary>
    ''' Created in the constructor and handed to each new ucData; supplies the localized strings,
    ''' 16-pixel images and application settings used for captions, icons, error messages and the
    ''' visual style.
    ''' </summary>
    Public FormResources As CFormResources
    ''' <summary>
    ''' Not assigned anywhere in this class, so the owner must set it before any ribbon, status bar
    ''' or recent-source method runs, because those dereference it without a check.
    ''' </summary>
    Friend MainForm As frmMain

    ''' <summary>
    ''' Builds a blank tab. Steps: name and number the page, wrap a new ucData in it, wire its
    ''' events, add the page, select it and repaint. The overload and OpenDataTab rely on the new
    ''' page being the selected tab when this returns.
    ''' </summary>
    Public Sub NewDataTab()
        ' A VB Static local keeps its value across calls on the same instance and is never
        ' decremented, so numbers are not reused. After tabs 1, 2 and 3 are opened and tab 2 is
        ' closed, the next tab is numbered 4.
        Static NewTabIndex As Integer = 1
        Dim jaldarelData As ucData

        Dim dtp As New C1DockingTabPage

        dtp.Name = "dtpData" + NewTabIndex.ToString
        dtp.Text = Me.FormResources.MainResources.GetString("txtData") + " " + NewTabIndex.ToString
        ' SetTabTitle reads the number back from Tag to rebuild the default caption when a caption
        ' is cleared.
        dtp.Tag = NewTabIndex
        NewTabIndex += 1
        jaldarelData = New ucData(Me.FormResources, DataSourceModeEnum.Internal, False)
        dtp.Controls.Add(jaldarelData)

        AddHandler jaldarelData.RefreshRibbon, AddressOf Me.RefreshRibbon
        ' SetTabTitle writes to whichever tab is selected, not to the tab that raised the event,
        ' so the caption lands on the right page only while the raising view is the selected one.
        AddHandler jaldarelData.ModifyTabCaption, AddressOf SetTabTitle
        ' ApplyDataSourceSettings also targets the selected tab, so it has the same dependence on
        ' selection as the caption handler.
        AddHandler jaldarelData.UpdateData, AddressOf ApplyDataSourceSettings

        jaldarelData.Dock = DockStyle.Fill

        Dim TabIndex As Integer = DataTabControl.TabPages.Add(dtp)
        ' Selecting the page makes it the target of every SelectedTab-based method, including the
        ' overload that reads Controls(0) right after this call.
        DataTabControl.SelectedTab = dtp
        DataTabControl.SelectedTab.Refresh()
        ' The ucData is the only control added to the page, so index 0 is that view.
        DataTabControl.SelectedTab.Controls(0).Refresh()
        Me.Invalidate()
        Me.Update()
    End Sub
    ''' <summary>
    ''' Creates a blank tab first, then pushes the given settings into its view. The view is built
    ''' with its own defaults and only afterwards receives these settings.
    ''' </summary>
    Public Sub NewDataTab(ByRef DataSourceSettings As DataSettings)
        NewDataTab()
        ' NewDataTab has just selected the new page, so SelectedTab here is that page and
        ' Controls(0) is its ucData.
        CType(DataTabControl.SelectedTab.Controls(0), ucData).Settings = DataSourceSettings
        DataTabControl.SelectedTab.Refresh()
        DataTabControl.SelectedTab.Controls(0).Refresh()
        Me.Invalidate()
        Me.Update()

        ' An empty Name keeps the numbered default caption. Otherwise the name becomes the caption
        ' and, for now, the tooltip.
        If DataSourceSettings.Name <> "" Then
            DataTabControl.SelectedTab.Text = DataSourceSettings.Name
            Me.DataTabControl.SelectedTab.ToolTipText = Me.DataTabControl.SelectedTab.Text
        End If
        ' With a data source the tooltip is replaced. For example, Name "Sales" gives the caption
        ' "Sales" and a tooltip of the form "DisplayName (DataSourceTypeName)". Without a source,
        ' the tooltip stays as the name and any icon is cleared.
        If Not DataSourceSettings.DataSource Is Nothing Then
            Me.DataTabControl.SelectedTab.ToolTipText = DataSourceSettings.DataSource.DisplayName + " (" + DataSourceSettings.DataSource.DataSourceTypeName + ")"
            ' ApplyDataSourceSettings repeats this type-to-icon mapping, so a new source type has
            ' to be added in both places. Any type not listed falls through to the generic server
            ' icon.
            Select Case DataSourceSettings.DataSource.DataSourceType
                Case DataSourceTypeEnum.EXCEL
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconExcel16")
                Case DataSourceTypeEnum.SQLServer
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconSQLServer16")
                Case DataSourceTypeEnum.MySQL
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconMySQL16")
                Case DataSourceTypeEnum.SybaseASE
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconSybase16")
                Case DataSourceTypeEnum.Access
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconAccess16")
                Case DataSourceTypeEnum.Oracle
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconOracle16")
                Case DataSourceTypeEnum.XML
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconXML16")
                Case Else
                    Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconServer16")
            End Select
        Else
            Me.DataTabControl.SelectedTab.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Passing Nothing does nothing. Otherwise the first open tab with a matching settings ID is
    ''' reused, and a new tab is opened only when none matches.
    ''' </summary>
    Public Sub OpenDataTab(ByRef DataSourceSettings As DataSettings)
        If DataSourceSettings Is Nothing Then
            Return
        End If
        Dim DataSource As DataSettings

        ' Check if Selected Source is already open
        For Each tabPage As C1.Win.C1Command.C1DockingTabPage In DataTabControl.TabPages
            ' Tabs are matched on ID alone, so two settings objects with the same ID but different
            ' names count as the same source. Each page's first control is cast to ucData, and any
            ' other control would throw InvalidCastException.
            DataSource = CType(tabPage.Controls(0), ucData).Settings
            If DataSource.ID = DataSourceSettings.ID Then
                ' The existing tab is only brought to front. The passed settings are not applied
                ' to it, so changes in DataSourceSettings do not reach an already-open tab.
                DataTabControl.SelectedTab = tabPage
                Return
            End If
        Next
        ' Data Source is not open, open it in new tab
        Me.Invalidate()
        Me.Update()

        ' Goes through the overload so that caption, tooltip and icon come from the new settings.
        Call NewDataTab(DataSourceSettings)
    End Sub

    ''' <summary>
    ''' Guarantees at least one tab, for example before commands that read SelectedTab.Controls(0).
    ''' If tabs already exist, it leaves them and the selection unchanged.
    ''' </summary>
    Friend Sub EnsureDataTab()
        If DataTabControl.TabPages.Count = 0 Then
            NewDataTab()
        End If
    End Sub

    ''' <summary>
    ''' In VB, comparing Nothing with "" yields True, so both Nothing and an empty caption restore
    ''' the default. For example, a tab with Tag 3 gets the "txtData" resource text followed by "
    ''' 3", and its tooltip is cleared. Any other caption also becomes the tooltip.
    ''' </summary>
    Friend Sub SetTabTitle(ByVal strTextCaption As String)
        ' With no selected tab, the property access throws NullReferenceException. The catch shows
        ' that as a message box instead of letting it reach the raising ucData.
        Try
            If strTextCaption = "" Then
                DataTabControl.SelectedTab.Text = Me.FormResources.MainResources.GetString("txtData") + " " + DataTabControl.SelectedTab.Tag.ToString
                DataTabControl.SelectedTab.ToolTipText = ""
            Else
                DataTabControl.SelectedTab.Text = strTextCaption
                DataTabControl.SelectedTab.ToolTipText = DataTabControl.SelectedTab.Text
            End If
        Catch ex As Exception
            ' LastError keeps the full exception text, including the stack trace, while the
            ' message box shows only ex.Message.
            AppGlobal.LastError = "ERROR: " + ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("errTabControlError"), ex.Message, ""), Application.ProductName + " " + FormResources.ErrorResources.GetString("txtError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The ribbon groups are looked up by string key. Renaming a group in the ribbon breaks this
    ''' lookup by throwing, and the catch below passes that throw on to the caller.
    ''' </summary>
    Friend Sub UpdateRibbonState()
        ' With no tabs, all five groups on the ribbon tab are hidden and disabled first. The
        ' method then returns if nothing is selected, and otherwise shows the groups again for the
        ' selected view.
        Try
            If DataTabControl.TabPages.Count = 0 Then
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(28734)).Visible = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24956)).Visible = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24979)).Visible = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(25000)).Visible = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(3653)).Visible = False

                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(28734)).Enabled = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24956)).Enabled = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24979)).Enabled = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(25000)).Enabled = False
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(3653)).Enabled = False
            End If
            If DataTabControl.SelectedTab Is Nothing Then
                Return
            Else
                ' A first control that is not a ucData makes CType throw InvalidCastException,
                ' which the catch rethrows.
                Dim ucData As ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
                If ucData Is Nothing Then
                    Return
                End If
                ' Four groups are always shown and enabled for a selected view. The fifth is shown
                ' here, but whether it is enabled depends on the view's detail panel.
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(28734)).Visible = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24956)).Visible = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24979)).Visible = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(25000)).Visible = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(3653)).Visible = True

                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(28734)).Enabled = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24956)).Enabled = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24979)).Enabled = True
                MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(25000)).Enabled = True

                ' The fifth group is usable only while the selected view reports an active detail
                ' panel, so switching tabs can enable or disable it.
                If ucData.IsDetailPanelActive Then
                    MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(3653)).Enabled = True
                Else
                    MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(3653)).Enabled = False
                End If

                ' The toggles are refreshed last, after the groups are visible again, so that they
                ' show the newly selected view's settings.
                UpdateRibbonToggles()
            End If
        Catch ex As Exception
            ' Rethrowing keeps the original stack. DataTabControl_SelectedIndexChanged and
            ' RefreshRibbon catch it and report it with different error texts.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected view's settings onto the ribbon's toggle buttons, except the first step,
    ''' which runs the other way. There is no SelectedTab check here, because UpdateRibbonState
    ''' calls this only after its own check. A direct call with no selection throws
    ''' NullReferenceException.
    ''' </summary>
    Friend Sub UpdateRibbonToggles()
        Dim ucData As ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If ucData Is Nothing Then Return

        Dim rcbcopyMode As RibbonComboBox
        Dim rgrSettings As RibbonGroup = MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(28734))
        Dim rmenucontextualCopy As RibbonMenu = CType(rgrSettings.Items(StringLookup.Lookup(28761)), C1.Win.C1Ribbon.RibbonMenu)
        rcbcopyMode = CType(rmenucontextualCopy.Items(StringLookup.Lookup(28868)), C1.Win.C1Ribbon.RibbonComboBox)
        ' Here the ribbon wins: the combo box's current index is written into the view's settings,
        ' so any ribbon refresh overwrites the stored copy mode with whatever the combo shows.
        ' Index n becomes the enum member with value n, so the combo items must stay in enum
        ' order. An index of -1 casts without error to a value that matches no member.
        ucData.Settings.DataClipboardCopyMode = CType(rcbcopyMode.SelectedIndex, ClipboardCopyModeEnum)

        rgrSettings = Nothing

        rgrSettings = MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24956))
        Dim rtbtn As RibbonToggleButton

        ' Single toggles mirror a Boolean setting both ways, being set pressed for True and
        ' released for False.
        If ucData.Settings.DataTreeAutoExpandCols Then
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(30370)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(30370)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If

        ' Paired options press only the button that matches the current value. The partner
        ' button's Pressed state is not touched here.
        If ucData.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Name Then
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(30575)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(30667)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        End If

        If ucData.Settings.DataTreeSortCols = SortDirectionEnum.Ascending Then
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(30818)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(30912)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        End If

        rgrSettings = Nothing

        rgrSettings = MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.GetText(24979))

        ' For the three named display options, only the matching button is pressed. Any other
        ' value, such as ValueOnly, releases all three buttons.
        Select Case ucData.Settings.TreeValueDisplayOption
            Case TreeValueDisplayEnum.ValueWithPercentage
                rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31096)), C1.Win.C1Ribbon.RibbonToggleButton)
                rtbtn.Pressed = True
            Case TreeValueDisplayEnum.ValueWithCountAndTotal
                rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31170)), C1.Win.C1Ribbon.RibbonToggleButton)
                rtbtn.Pressed = True
            Case TreeValueDisplayEnum.ValueWithCount
                rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31280)), C1.Win.C1Ribbon.RibbonToggleButton)
                rtbtn.Pressed = True
            Case Else
                rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31096)), C1.Win.C1Ribbon.RibbonToggleButton)
                rtbtn.Pressed = False
                rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31170)), C1.Win.C1Ribbon.RibbonToggleButton)
                rtbtn.Pressed = False
                rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31280)), C1.Win.C1Ribbon.RibbonToggleButton)
                rtbtn.Pressed = False
        End Select
        ' Value sorting uses the same pairing rule: press the matching button and leave its
        ' partner as it is.
        If ucData.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Count Then
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31608)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31528)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        End If
        If ucData.Settings.DataTreeSortValues = SortDirectionEnum.Ascending Then
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31737)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31839)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        End If
        If ucData.Settings.DataTreeDateOnly Then
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31366)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.GetText(31366)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If

        rgrSettings = Nothing

        rgrSettings = MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(25000))

        ' The remaining groups hold only single toggles, each mirroring one Boolean setting.
        If ucData.Settings.DataLoadManual Then
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29120)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29120)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If

        rgrSettings = Nothing

        rgrSettings = MainForm.MainRibbon.Tabs(StringLookup.Decode(28682)).Groups(StringLookup.Lookup(3653))
        If ucData.Settings.TableCellZoom Then
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29929)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29929)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If
        If ucData.Settings.AutoSizeColumnsOnLoad Then
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29709)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29709)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If
        If ucData.Settings.ShowRowNumber Then
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29805)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29805)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If
        If ucData.Settings.TableWordWrap Then
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29867)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(29867)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If
        If ucData.Settings.MultiColumnSort Then
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(30014)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = True
        Else
            rtbtn = CType(rgrSettings.Items(StringLookup.Lookup(30014)), C1.Win.C1Ribbon.RibbonToggleButton)
            rtbtn.Pressed = False
        End If

        rgrSettings = Nothing
    End Sub
    ''' <summary>
    ''' Maps the ribbon's visual style onto the tab control and then restyles every open view.
    ''' Windows7 borrows Office2007Blue, and any ribbon style not listed leaves the tab control's
    ''' current style unchanged.
    ''' </summary>
    Friend Sub ApplyVisualStyleToTabs()
        ' Apply Theme ------------------------
        Select Case FormResources.ApplicatonSettings.MainForm.VisualStyle
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
                DataTabControl.TabStyle = TabStyleEnum.Office2010
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                DataTabControl.TabStyle = TabStyleEnum.Office2010
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Silver
                DataTabControl.TabStyle = TabStyleEnum.Office2010
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Black
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
                DataTabControl.TabStyle = TabStyleEnum.Office2007
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
                DataTabControl.TabStyle = TabStyleEnum.Office2007
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Silver
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Silver
                DataTabControl.TabStyle = TabStyleEnum.Office2007
            Case C1.Win.C1Ribbon.VisualStyle.Windows7
                DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
                DataTabControl.TabStyle = TabStyleEnum.Office2007
        End Select
        ' Apply Theme to Data Tabs
        Dim i As Integer
        ' Runs after the tab control's style is set. Each page's first control must be a ucData or
        ' the cast throws. With no tabs, as at load time, the loop body never runs.
        For i = 0 To DataTabControl.TabPages.Count - 1
            CType(DataTabControl.TabPages(i).Controls(0), ucData).ApplyVisualStyle()
        Next
    End Sub

    ''' <summary>
    ''' The four export methods share one shape: do nothing without a selected tab, otherwise hand
    ''' off to the view. This one goes to ExportGridView, and the next three go to
    ''' ExportGridViewResult, ExportGridCells and ExportTableDataSet.
    ''' </summary>
    Friend Sub ExportSelectedTabExcel()
        If DataTabControl.SelectedTab Is Nothing Then
            Return
        End If
        Dim ucData As ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If Not ucData Is Nothing Then
            ucData.ExportGridView()
        End If
    End Sub
    Friend Sub ExportSelectedTabOpenXml()
        If DataTabControl.SelectedTab Is Nothing Then
            Return
        End If
        Dim ucData As ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If Not ucData Is Nothing Then
            ucData.ExportGridViewResult()
        End If
    End Sub
    Friend Sub ExportSelectedTabText()
        If DataTabControl.SelectedTab Is Nothing Then
            Return
        End If
        Dim ucData As ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If Not ucData Is Nothing Then
            ucData.ExportGridCells()
        End If
    End Sub
    Friend Sub ExportSelectedTabXml()
        If DataTabControl.SelectedTab Is Nothing Then
            Return
        End If
        Dim ucData As ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If Not ucData Is Nothing Then
            ucData.ExportTableDataSet()
        End If
    End Sub


    ''' <summary>
    ''' Forwards a node-selection event, with its original sender and arguments, to the selected
    ''' view. There is no SelectedTab check, so a call with no selection throws
    ''' NullReferenceException.
    ''' </summary>
    Friend Sub HandleSelectedTabEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ucData As ucData = Nothing
        ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If ucData Is Nothing Then Return
        ucData.OnNodeSelected(sender, e)
    End Sub
    ''' <summary>
    ''' Runs a grid command on the selected view. VB evaluates these non-constant Case expressions
    ''' in order at run time, so the first matching looked-up string wins, and a command that
    ''' matches none is ignored.
    ''' </summary>
    Friend Sub ExecuteColumnCommand(ByVal ActionCommand As String)
        Dim ucData As ucData = Nothing
        ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If ucData Is Nothing Then Return

        Select Case ActionCommand
            Case StringLookup.Lookup(29567)
                ucData.AutoSizeCols()
            Case StringLookup.Lookup(29641)
                ucData.AutoSizeRows()
            Case StringLookup.Lookup(30094)
                ucData.SortAscending()
            Case StringLookup.Lookup(30166)
                ucData.SortDescending()
            Case StringLookup.Lookup(30242)
                ucData.SortRemove()
            Case StringLookup.Lookup(30302)
                ucData.FilterRemove()
            Case StringLookup.Lookup(29284)
                ucData.RemoveTableLayout()
            Case StringLookup.Lookup(29407)
                ucData.RemoveAllLayouts()
            Case StringLookup.Lookup(28808)
                ucData.CopyDataToClipboard()
        End Select
    End Sub
    ''' <summary>
    ''' Writes one ribbon toggle's state into the selected view's settings. For paired buttons,
    ''' either button alone sets the value. For example, pressing the second sort-direction button
    ''' sets Descending and releasing it sets Ascending. Only the settings change here, and the
    ''' ribbon is not refreshed.
    ''' </summary>
    Friend Sub SetTreeOption(ByVal ActionCommand As String, ByVal RibbonCheckBoxState As Boolean)
        Dim ucData As ucData = Nothing
        ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If ucData Is Nothing Then Return

        Select Case ActionCommand
            Case StringLookup.GetText(30370)
                ucData.Settings.DataTreeAutoExpandCols = RibbonCheckBoxState
            Case StringLookup.GetText(30575)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Name
                Else
                    ucData.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Position
                End If
            Case StringLookup.GetText(30667)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Position
                Else
                    ucData.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Name
                End If
            Case StringLookup.GetText(30818)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeSortCols = SortDirectionEnum.Ascending
                Else
                    ucData.Settings.DataTreeSortCols = SortDirectionEnum.Descending
                End If
            Case StringLookup.GetText(30912)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeSortCols = SortDirectionEnum.Descending
                Else
                    ucData.Settings.DataTreeSortCols = SortDirectionEnum.Ascending
                End If
            ' Releasing a display button falls back to ValueOnly only if that button's option is
            ' the current one. For example, with ValueWithCount active, releasing this button
            ' leaves ValueWithCount in place.
            Case StringLookup.GetText(31096)
                If RibbonCheckBoxState Then
                    ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithPercentage
                Else
                    If ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithPercentage Then
                        ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueOnly
                    End If
                End If
            Case StringLookup.GetText(31170)
                If RibbonCheckBoxState Then
                    ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCountAndTotal
                Else
                    If ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCountAndTotal Then
                        ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueOnly
                    End If
                End If
            Case StringLookup.GetText(31280)
                If RibbonCheckBoxState Then
                    ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCount
                Else
                    If ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCount Then
                        ucData.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueOnly
                    End If
                End If
            Case StringLookup.GetText(31608)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Count
                Else
                    ucData.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Name
                End If
            Case StringLookup.GetText(31528)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Name
                Else
                    ucData.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Count
                End If
            Case StringLookup.GetText(31737)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeSortValues = SortDirectionEnum.Ascending
                Else
                    ucData.Settings.DataTreeSortValues = SortDirectionEnum.Descending
                End If
            Case StringLookup.GetText(31839)
                If RibbonCheckBoxState Then
                    ucData.Settings.DataTreeSortValues = SortDirectionEnum.Descending
                Else
                    ucData.Settings.DataTreeSortValues = SortDirectionEnum.Ascending
                End If
            Case StringLookup.GetText(31366)
                ucData.Settings.DataTreeDateOnly = RibbonCheckBoxState
            Case StringLookup.Lookup(29120)
                ucData.Settings.DataLoadManual = RibbonCheckBoxState
            Case StringLookup.Lookup(29929)
                ucData.Settings.TableCellZoom = RibbonCheckBoxState
            Case StringLookup.Lookup(29709)
                ucData.Settings.AutoSizeColumnsOnLoad = RibbonCheckBoxState
            Case StringLookup.Lookup(29805)
                ucData.Settings.ShowRowNumber = RibbonCheckBoxState
            Case StringLookup.Lookup(29867)
                ' The setting is assigned only when it differs, so its setter runs only on a real
                ' change.
                If ucData.Settings.TableWordWrap <> RibbonCheckBoxState Then
                    ucData.Settings.TableWordWrap = RibbonCheckBoxState
                End If
            Case StringLookup.Lookup(30014)
                ucData.Settings.MultiColumnSort = RibbonCheckBoxState
        End Select
    End Sub
    ''' <summary>
    ''' Uses the same index-to-enum cast as UpdateRibbonToggles, so combo order must match
    ''' ClipboardCopyModeEnum. Any other command string is ignored.
    ''' </summary>
    Friend Sub SetClipboardCopyMode(ByVal ActionCommand As String, ByVal RibbonComboBoxIndex As Integer)
        Dim ucData As ucData = Nothing
        ucData = CType(DataTabControl.SelectedTab.Controls(0), ucData)
        If ucData Is Nothing Then Return

        Select Case ActionCommand
            Case StringLookup.Lookup(28868)
                ucData.Settings.DataClipboardCopyMode = CType(RibbonComboBoxIndex, ClipboardCopyModeEnum)
        End Select
    End Sub

    ''' <summary>
    ''' Only the two literal keys are recognised. Any other StatusItem is ignored without error.
    ''' </summary>
    Public Sub UpdateStatusBar(ByVal StatusItem As String, ByVal StatusValue As String, ByVal Sender As Object)
        Select Case StatusItem
            Case "txtStatusBarLeft"
                StatusBarLeftLabel = StatusValue
            Case "txtStatusBarRight"
                StatusBarRightLabel = StatusValue
        End Select
    End Sub
    ''' <summary>
    ''' Stores nothing here and reads and writes the main form's label text directly, so MainForm
    ''' must be set first.
    ''' </summary>
    Public Property StatusBarLeftLabel() As String
        Get
            Return MainForm.StatusBarLabelLeft
        End Get
        Set(ByVal value As String)
            MainForm.StatusBarLabelLeft = value
        End Set
    End Property

    Public Property StatusBarRightLabel() As String
        Get
            Return MainForm.StatusBarLabelRight
        End Get
        Set(ByVal value As String)
            MainForm.StatusBarLabelRight = value
        End Set
    End Property
    ''' <summary>
    ''' An exception rethrown by UpdateRibbonState ends here as a message box under the
    ''' errTabControlError text, so switching tabs never raises past this handler.
    ''' </summary>
    Private Sub DataTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataTabControl.SelectedIndexChanged
        Try
            ' Update Context Data Tab
            Call UpdateRibbonState()
        Catch ex As Exception
            AppGlobal.LastError = "ERROR: " + ex.ToString
            Dim drs As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("errTabControlError"), ex.Message, ""), Application.ProductName + " " + FormResources.ErrorResources.GetString("txtError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' This is the target of each view's RefreshRibbon event and is public so that other code can
    ''' trigger it. It does the same work as the tab-switch handler but reports errors under
    ''' errRibbonError.
    ''' </summary>
    Public Sub RefreshRibbon(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Update Context Data Tab
            Call UpdateRibbonState()
        Catch ex As Exception
            AppGlobal.LastError = "ERROR: " + ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("errRibbonError"), ex.Message, ""), Application.ProductName + " " + FormResources.ErrorResources.GetString("txtError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' This is the target of each view's UpdateData event. It first records the source in the main
    ''' form's recent list, then updates the selected tab's tooltip and icon, leaving the caption
    ''' alone.
    ''' </summary>
    Friend Sub ApplyDataSourceSettings(ByRef DataSourceSettings As DataSettings)
        Try
            ' This call comes first, so if it throws, the tooltip and icon are left unchanged and
            ' the error is reported under errTabItem.
            MainForm.UpdateRecentDataSource(DataSourceSettings)
            If Not DataSourceSettings.DataSource Is Nothing Then
                Me.DataTabControl.SelectedTab.ToolTipText = DataSourceSettings.DataSource.DisplayName + " (" + DataSourceSettings.DataSource.DataSourceTypeName + ")"
                Select Case DataSourceSettings.DataSource.DataSourceType
                    Case DataSourceTypeEnum.EXCEL
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconExcel16")
                    Case DataSourceTypeEnum.SQLServer
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconSQLServer16")
                    Case DataSourceTypeEnum.MySQL
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconMySQL16")
                    Case DataSourceTypeEnum.SybaseASE
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconSybase16")
                    Case DataSourceTypeEnum.Access
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconAccess16")
                    Case DataSourceTypeEnum.Oracle
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconOracle16")
                    Case DataSourceTypeEnum.XML
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconXML16")
                    Case Else
                        Me.DataTabControl.SelectedTab.Image = Me.FormResources.ImageResources.img16.Images("iconServer16")
                End Select
            Else
                Me.DataTabControl.SelectedTab.Image = Nothing
            End If
        Catch ex As Exception
            AppGlobal.LastError = "ERROR: " + ex.ToString
            Dim drs As DialogResult
            drs = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("errTabItem"), ex.Message, ""), Application.ProductName + " " + FormResources.ErrorResources.GetString("txtError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Normalizes the closing tab's table before it closes. Errors are reported but e.Cancel is
    ''' never set, so the tab still closes.
    ''' </summary>
    Private Sub DataTabControl_TabPageClosing(ByVal sender As Object, ByVal e As C1.Win.C1Command.TabPageCancelEventArgs) Handles DataTabControl.TabPageClosing
        Try
            ' Uses e.TabPage rather than SelectedTab, so the tab that is actually closing gets
            ' normalized even when it is not the selected one.
            Dim ucData As ucData = CType(e.TabPage.Controls(0), ucData)
            ucData.NormalizeSelectedTable()
            ucData = Nothing
        Catch ex As Exception
            AppGlobal.LastError = "ERROR: " + ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("errTabContolClose"), ex.Message, ""), Application.ProductName + " " + FormResources.ErrorResources.GetString("txtError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Configuration is deferred to Load so that the designer's controls exist and FormResources,
    ''' which the visual style reads, is already set.
    ''' </summary>
    Private Sub ucDataExplorer_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call ApplySettings()
    End Sub
    Private Sub ApplySettings()
        With DataTabControl
            .Dock = DockStyle.Fill
            ' Clearing the designer-created pages means that every page later comes from
            ' NewDataTab, which keeps the rule that each page's first control is a ucData.
            .TabPages.Clear()
            .CanCloseTabs = True
            .CanMoveTabs = True
            .ShowTabList = True
            .SelectedTabBold = False
            .ShowCaption = False
            .ShowToolTips = True
            .Alignment = TabAlignment.Top
        End With
        ' At load there are no tabs yet, so this call only styles the tab control itself. Tabs
        ' added later are not restyled here.
        ApplyVisualStyleToTabs()
    End Sub

    ''' <summary>
    ''' InitializeComponent runs first so that DataTabControl exists. FormResources is created
    ''' afterwards and is public, so a caller can replace it before Load, where it is first used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        FormResources = New CFormResources
    End Sub
End Class
End Namespace
