' Builds two tabs on MainRibbon at run time from localized resource strings and the two image
' lists. The Home tab reuses child items of two split buttons already in the application menu's
' left pane, adds data-list buttons and a toggle wired to handlers in the form, and ends with a
' review group whose contents depend on the license state. The data explorer tab reuses one of
' those menu items, then attaches group objects held in form fields, so the application menu and
' those fields must exist before either method runs.
Namespace Selvirix
Partial Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Tab, groups and items are added in display order, so reordering the Add calls reorders the
    ''' ribbon. Every key passes through StringLookup.Decode before it reaches the resource manager
    ''' or a collection indexer.
    ''' </summary>
    Private Sub BuildHomeTab()
        Dim rbrTemp As C1.Win.C1Ribbon.RibbonTab
        Dim rbgTemp As C1.Win.C1Ribbon.RibbonGroup
        Dim rbbtnTemp As New C1.Win.C1Ribbon.RibbonButton
        Dim rbsplitbtnTemp As C1.Win.C1Ribbon.RibbonSplitButton
        Dim tgbTemp As C1.Win.C1Ribbon.RibbonToggleButton
        Dim sepTemp As C1.Win.C1Ribbon.RibbonSeparator
        Dim nIndex As Integer
        Dim i As Integer

        'Home Tab
        rbrTemp = New C1.Win.C1Ribbon.RibbonTab(_mainResources.GetString(StringLookup.Decode(11703)))
        rbrTemp.ID = StringLookup.Decode(28182)
        MainRibbon.Tabs.Add(rbrTemp)

        'File Group
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(25329)))
        rbgTemp.ID = StringLookup.Decode(28197)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        ' The File and System groups both draw on the same two split buttons, taking a different
        ' child from each; a split button missing under this key makes this line or the next fail,
        ' so the application menu has to be filled first.
        rbsplitbtnTemp = CType(MainRibbon.ApplicationMenu.LeftPaneItems.Item(StringLookup.Decode(26553)), C1.Win.C1Ribbon.RibbonSplitButton)
        ' The layout is set on the split button in the application menu, not on the child item
        ' added to the group below.
        rbsplitbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        i = rbgTemp.Items.Add(rbsplitbtnTemp.Items.Item(StringLookup.Decode(26697)))

        rbsplitbtnTemp = CType(MainRibbon.ApplicationMenu.LeftPaneItems.Item(StringLookup.Decode(26765)), C1.Win.C1Ribbon.RibbonSplitButton)
        rbsplitbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        i = rbgTemp.Items.Add(rbsplitbtnTemp.Items.Item(StringLookup.Decode(26929)))

        'System Group
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(16912)))
        rbgTemp.ID = StringLookup.Decode(28230)
        rbgTemp.CanBeAddedToQat = False
        rbrTemp.Groups.Add(rbgTemp)

        rbsplitbtnTemp = CType(MainRibbon.ApplicationMenu.LeftPaneItems.Item(StringLookup.Decode(26553)), C1.Win.C1Ribbon.RibbonSplitButton)
        rbsplitbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        i = rbgTemp.Items.Add(rbsplitbtnTemp.Items.Item(StringLookup.Decode(26614)))

        rbsplitbtnTemp = CType(MainRibbon.ApplicationMenu.LeftPaneItems.Item(StringLookup.Decode(26765)), C1.Win.C1Ribbon.RibbonSplitButton)
        rbsplitbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        i = rbgTemp.Items.Add(rbsplitbtnTemp.Items.Item(StringLookup.Decode(26836)))

        'Data Group
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(28253)))
        rbgTemp.ID = StringLookup.Decode(28282)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        ' Both image lists are indexed with one key, so a button's small and large images must be
        ' stored under the same name in each list; one resource fills both ToolTip and
        ' Description.
        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString(StringLookup.Decode(13074)), ImageListPrimary.Images(StringLookup.Decode(16873)), ImageListSecondary.Images(StringLookup.Decode(16873)))
        rbbtnTemp.ID = StringLookup.Decode(28319)
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        rbbtnTemp.ToolTip = _mainResources.GetString(StringLookup.Decode(28364))
        rbbtnTemp.Description = _mainResources.GetString(StringLookup.Decode(28364))
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf OpenDataSourceListClick
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString(StringLookup.Decode(14482)), ImageListPrimary.Images(StringLookup.Decode(16886)), ImageListSecondary.Images(StringLookup.Decode(16886)))
        rbbtnTemp.ID = StringLookup.Decode(28409)
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        rbbtnTemp.ToolTip = _mainResources.GetString(StringLookup.Decode(28454))
        rbbtnTemp.Description = _mainResources.GetString(StringLookup.Decode(28454))
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf SaveDataSourceListAsClick
        i = rbgTemp.Items.Add(rbbtnTemp)

        tgbTemp = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.Decode(16903)))
        tgbTemp.ID = StringLookup.Decode(28499)
        tgbTemp.LargeImage = ImageListSecondary.Images(StringLookup.Decode(16903))
        tgbTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        tgbTemp.Text = _mainResources.GetString(StringLookup.Decode(10621))
        tgbTemp.Description = _mainResources.GetString(StringLookup.Decode(28544))
        ' The tooltip joins the description, a decoded separator and ShortcutKeyDisplayString as
        ' it stands here; this method assigns no shortcut.
        tgbTemp.ToolTip = tgbTemp.Description + StringLookup.Decode(1967) + tgbTemp.ShortcutKeyDisplayString
        tgbTemp.CanBeAddedToQat = False
        ' The handler is attached before Pressed is assigned, so any PressedChanged raised by that
        ' assignment already reaches UpdateTopicLinkImages.
        AddHandler tgbTemp.PressedChanged, AddressOf UpdateTopicLinkImages
        tgbTemp.Pressed = False
        i = rbgTemp.Items.Add(tgbTemp)

        'Data Review Group
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup
        rbgTemp.ID = StringLookup.Decode(28589)
        rbgTemp.CanBeAddedToQat = False
        rbrTemp.Groups.Add(rbgTemp)

        ' Only in evaluation mode does the group get an extra button and a separator ahead of the
        ' review button, so the review button is the first item otherwise and the third in
        ' evaluation.
        If _licenseState = LicenseStateEnum.Evaluation Then
            rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton
            rbbtnTemp.Name = StringLookup.Decode(28616)
            rbbtnTemp.ID = StringLookup.Decode(28616)
            rbbtnTemp.LargeImage = My.Resources.dollar_currency_sign
            rbbtnTemp.CanBeAddedToQat = False
            rbbtnTemp.ToolTip = _mainResources.GetString(StringLookup.Decode(27630))
            rbbtnTemp.Description = _mainResources.GetString(StringLookup.Decode(27630))
            AddHandler rbbtnTemp.Click, AddressOf OpenSecondaryLink
            rbgTemp.Items.Add(rbbtnTemp)

            sepTemp = New C1.Win.C1Ribbon.RibbonSeparator
            sepTemp.Name = StringLookup.Decode(28659)
            i = rbgTemp.Items.Add(sepTemp)
        End If

        ' Neither button in this group sets Text, so each shows only its large image; Name and ID
        ' reuse the key that gave the group its ID.
        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton
        rbbtnTemp.Name = StringLookup.Decode(28589)
        rbbtnTemp.ID = StringLookup.Decode(28589)
        rbbtnTemp.LargeImage = My.Resources.selvirixReview150x65
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf OpenPrimaryLink
        rbgTemp.Items.Add(rbbtnTemp)
    End Sub

    ''' <summary>
    ''' Builds the data explorer tab with its own group followed by the shared groups, appended
    ''' after any tabs already on MainRibbon.
    ''' </summary>
    Private Sub BuildDataExplorerTab()
        Dim rbgTemp As C1.Win.C1Ribbon.RibbonGroup
        Dim rbsplitbtnTemp As C1.Win.C1Ribbon.RibbonSplitButton
        ' The tab caption uses the same resource key as the Home tab's File group caption.
        Dim rbrTemp As New C1.Win.C1Ribbon.RibbonTab(_mainResources.GetString(StringLookup.Decode(25329)))
        Dim nIndex As Integer
        Dim i As Integer

        rbrTemp.ID = StringLookup.Decode(28682)
        nIndex = MainRibbon.Tabs.Add(rbrTemp)

        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(28713)))
        rbgTemp.ID = StringLookup.Decode(28713)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        rbsplitbtnTemp = CType(MainRibbon.ApplicationMenu.LeftPaneItems.Item(StringLookup.Decode(26553)), C1.Win.C1Ribbon.RibbonSplitButton)
        ' Adds the same child item as the Home tab's File group but leaves the split button's
        ' TextImageRelation as previously set.
        i = rbgTemp.Items.Add(rbsplitbtnTemp.Items.Item(StringLookup.Decode(26697)))

        ' The five shared groups come from form fields and follow the tab's own group in this
        ' order; each field must hold a built group before this runs.
        nIndex = rbrTemp.Groups.Add(_firstGroup)
        rbrTemp.Groups.Add(_primaryGroup)
        nIndex = rbrTemp.Groups.Add(_quinaryGroup)
        nIndex = rbrTemp.Groups.Add(_fourthGroup)
        rbrTemp.Groups.Add(_fifthGroup)
    End Sub

End Class
End Namespace
