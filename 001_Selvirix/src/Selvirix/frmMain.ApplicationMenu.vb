' Builds the ribbon's application menu in code once the ribbon is laid out, removing every ribbon
' tab first. The left pane gets four split buttons, each filled with buttons whose Click events go
' to handlers on this form, with separators between them. Last come an About button on the left,
' Options and Exit buttons in the bottom pane, and one icon-only button on the config toolbar.
' Every caption, tooltip, description, ID and image key comes from a numbered StringLookup.Decode
' call, passed through _mainResources where text is shown. One button depends on _licenseState, so
' that state must be set before this method runs.
Imports C1.Win.C1Ribbon

Namespace Selvirix
    Partial Public Class frmMain
        Inherits Form

        ''' <summary>
        ''' Items show in the order they are added, so moving a block moves its entry in the menu.
        ''' Each image key is looked up in both lists of a pair (primary and secondary, or Images16
        ''' and Images32), so a new icon needs the same key in both.
        ''' </summary>
        Private Sub InitializeApplicationMenu()

            MainRibbon.ApplicationMenu.Text = _mainResources.GetString(StringLookup.Decode(26535))
            MainRibbon.ApplicationMenu.Win7Look = True
            MainRibbon.ApplicationMenu.DropDownWidth = 400
            MainRibbon.AllowMinimize = True
            ' Tabs.Clear removes every tab on MainRibbon, including any set up earlier, so code
            ' that adds tabs has to run after this method.
            MainRibbon.Tabs.Clear()

            ' Add Menu Items
            Dim myBtn As RibbonButton
            ' myBtn and mySplitButton are reused for each new item, and every event handler is
            ' attached before the next New replaces the variable.
            Dim mySplitButton = New RibbonSplitButton(_mainResources.GetString(StringLookup.Decode(26544)), ImageListPrimary.Images(StringLookup.Decode(17068)), ImageListSecondary.Images(StringLookup.Decode(17068)))

            mySplitButton.ID = StringLookup.Decode(26553)
            mySplitButton.ToolTip = _mainResources.GetString(StringLookup.Decode(26566))
            MainRibbon.ApplicationMenu.LeftPaneItems.Add(mySplitButton)

            ' Add to my menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(26593)), ImageListPrimary.Images(StringLookup.Decode(16927)), ImageListSecondary.Images(StringLookup.Decode(16927)))
            myBtn.ID = StringLookup.Decode(26614)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(26641))
            ' Decode(1967) is the piece placed between a description and its shortcut text here,
            ' and between resource text and Application.ProductName in the About, Options and Exit
            ' captions.
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf OnCompareClick
            Dim ind As Integer
            ' ind receives the position returned by each Add but is never read after that.
            ind = mySplitButton.Items.Add(myBtn)

            ' Add to my menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(26670)), ImageListPrimary.Images(StringLookup.Decode(16616)), ImageListSecondary.Images(StringLookup.Decode(16616)))
            myBtn.ID = StringLookup.Decode(26697)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(26730))
            ' This tooltip is only the description, without the separator and shortcut suffix the
            ' other buttons use.
            myBtn.ToolTip = myBtn.Description
            AddHandler myBtn.Click, AddressOf OnNewDataTabClick
            ind = mySplitButton.Items.Add(myBtn)

            ' The second group reuses the split-button variable, but the first group is already
            ' held by LeftPaneItems, so the new button does not replace it.
            mySplitButton = New RibbonSplitButton(_mainResources.GetString(StringLookup.Decode(13074)), ImageListPrimary.Images(StringLookup.Decode(16873)), ImageListSecondary.Images(StringLookup.Decode(16873)))
            mySplitButton.ID = StringLookup.Decode(26765)
            mySplitButton.ToolTip = _mainResources.GetString(StringLookup.Decode(26780))
            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(mySplitButton)

            ' Add to my menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(26813)), ImageListPrimary.Images(StringLookup.Decode(16969)), ImageListSecondary.Images(StringLookup.Decode(16969)))
            myBtn.ID = StringLookup.Decode(26836)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(26865))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf OpenFileClick
            mySplitButton.Items.Add(myBtn)

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(26896)), ImageListPrimary.Images(StringLookup.Decode(16641)), ImageListSecondary.Images(StringLookup.Decode(16641)))
            myBtn.ID = StringLookup.Decode(26929)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(26968))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf ShowExplorerClick
            ind = mySplitButton.Items.Add(myBtn)

            ' Separators only change layout and have no handlers, so they can move without
            ' affecting any click behaviour.
            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(New RibbonSeparator())

            mySplitButton = New RibbonSplitButton(_mainResources.GetString(StringLookup.Decode(14482)), ImageListPrimary.Images(StringLookup.Decode(16886)), ImageListSecondary.Images(StringLookup.Decode(16886)))
            mySplitButton.ID = StringLookup.Decode(27009)
            mySplitButton.ToolTip = _mainResources.GetString(StringLookup.Decode(27024))
            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(mySplitButton) ' add menu to ribbon

            ' Add to my menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(27057)), ImageListPrimary.Images(StringLookup.Decode(16886)), ImageListSecondary.Images(StringLookup.Decode(16886)))
            myBtn.ID = StringLookup.Decode(27080)
            myBtn.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            ' Ctrl+S is the only real key binding set in this menu. The other buttons set
            ' ShortcutKeyDisplayString to an empty string and have no ShortcutKeys.
            myBtn.ShortcutKeys = System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control
            myBtn.ShortcutKeyDisplayString = StringLookup.Decode(27109)
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27130))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf SaveClick
            mySplitButton.Items.Add(myBtn)

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(14506)), ImageListPrimary.Images(StringLookup.Decode(17013)), ImageListSecondary.Images(StringLookup.Decode(17013)))
            myBtn.ID = StringLookup.Decode(27161)
            myBtn.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27194))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf ExportClick
            ind = mySplitButton.Items.Add(myBtn)

            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(New RibbonSeparator())

            ' This group takes its icons from Images16 and Images32 rather than the primary and
            ' secondary lists. It is also the only split button with its own Click handler,
            ' besides the handlers on its items.
            mySplitButton = New RibbonSplitButton(_mainResources.GetString(StringLookup.Decode(6370)), Images16.Images(StringLookup.Decode(20601)), Images32.Images(StringLookup.Decode(20601)))
            mySplitButton.ID = StringLookup.Decode(27229)
            mySplitButton.ToolTip = _mainResources.GetString(StringLookup.Decode(6370))
            AddHandler mySplitButton.Click, AddressOf EmptyClickHandlerSix
            MainRibbon.ApplicationMenu.LeftPaneItems.Add(mySplitButton)

            ' Add to my menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(1485)), Images16.Images(StringLookup.Decode(7426)), Images32.Images(StringLookup.Decode(7426)))
            myBtn.ID = StringLookup.Decode(27258)
            myBtn.ToolTip = _mainResources.GetString(StringLookup.Decode(1485))
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27287))
            AddHandler myBtn.Click, AddressOf ExportExcelClick
            ind = mySplitButton.Items.Add(myBtn)

            ' The Excel-style button above and this one share image key 7426, so both show the
            ' same icon.
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(1736)), Images16.Images(StringLookup.Decode(7426)), Images32.Images(StringLookup.Decode(7426)))
            myBtn.ID = StringLookup.Decode(27318)
            myBtn.ToolTip = _mainResources.GetString(StringLookup.Decode(1736))
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27351))
            AddHandler myBtn.Click, AddressOf ExportOpenXmlClick
            ind = mySplitButton.Items.Add(myBtn)

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(1828)), Images16.Images(StringLookup.Decode(7453)), Images32.Images(StringLookup.Decode(7453)))
            myBtn.ID = StringLookup.Decode(27386)
            myBtn.ToolTip = _mainResources.GetString(StringLookup.Decode(1828))
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27413))
            AddHandler myBtn.Click, AddressOf ExportTextClick
            ind = mySplitButton.Items.Add(myBtn)

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(7476)), Images16.Images(StringLookup.Decode(7495)), Images32.Images(StringLookup.Decode(7495)))
            myBtn.ID = StringLookup.Decode(27442)
            myBtn.ToolTip = _mainResources.GetString(StringLookup.Decode(7476))
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27467))
            AddHandler myBtn.Click, AddressOf ExportXmlClick
            mySplitButton.Items.Add(myBtn)

            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(New RibbonSeparator())

            ' The caption and image key of this split button are the same as those of its first
            ' item (27494 and 17075).
            mySplitButton = New RibbonSplitButton(_mainResources.GetString(StringLookup.Decode(27494)), ImageListPrimary.Images(StringLookup.Decode(17075)), ImageListSecondary.Images(StringLookup.Decode(17075)))
            mySplitButton.ID = StringLookup.Decode(27503)
            mySplitButton.ToolTip = _mainResources.GetString(StringLookup.Decode(27494))
            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(mySplitButton)

            ' Add to my menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(27494)), ImageListPrimary.Images(StringLookup.Decode(17075)), ImageListSecondary.Images(StringLookup.Decode(17075)))
            myBtn.ID = StringLookup.Decode(27518)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27553))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf LaunchToolClick
            mySplitButton.Items.Add(myBtn)

            ' Only in the Evaluation license state is this button created, and it then sits
            ' between the first item and the remaining items. If _licenseState changes after this
            ' method has run, the menu is not rebuilt.
            If _licenseState = LicenseStateEnum.Evaluation Then
                myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(27582)), ImageListPrimary.Images(StringLookup.Decode(16575)), ImageListSecondary.Images(StringLookup.Decode(16575)))
                myBtn.ID = StringLookup.Decode(27599)
                myBtn.ShortcutKeyDisplayString = ""
                myBtn.Description = _mainResources.GetString(StringLookup.Decode(27630))
                myBtn.ToolTip = myBtn.Description
                ' CanBeAddedToQat = False stops this entry from being pinned to the Quick Access
                ' Toolbar. The next button and the config-toolbar button are set the same way.
                myBtn.CanBeAddedToQat = False
                AddHandler myBtn.Click, AddressOf OpenSecondaryLink
                ind = mySplitButton.Items.Add(myBtn)
            End If

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(27677)), ImageListPrimary.Images(StringLookup.Decode(27702)), ImageListSecondary.Images(StringLookup.Decode(27702)))
            myBtn.ID = StringLookup.Decode(27711)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27750))
            myBtn.ToolTip = myBtn.Description
            myBtn.CanBeAddedToQat = False
            ' Clicking this entry calls ApplyLicenseRestrictions directly, so that method must
            ' accept the (sender, e) Click signature.
            AddHandler myBtn.Click, AddressOf ApplyLicenseRestrictions
            ind = mySplitButton.Items.Add(myBtn)

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(27783)), ImageListPrimary.Images(StringLookup.Decode(17178)), ImageListSecondary.Images(StringLookup.Decode(17178)))
            myBtn.ID = StringLookup.Decode(27814)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27859))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf CheckForUpdates
            ind = mySplitButton.Items.Add(myBtn)

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(27898)), ImageListPrimary.Images(StringLookup.Decode(17122)), ImageListSecondary.Images(StringLookup.Decode(17122)))
            myBtn.ID = StringLookup.Decode(27913)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27942))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf LaunchEnvironmentReport
            ind = mySplitButton.Items.Add(myBtn)

            ' This separator goes inside the split button's own item list, not LeftPaneItems, and
            ' divides the error-details entry from the items above it.
            ind = mySplitButton.Items.Add(New RibbonSeparator())

            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(7753)), ImageListPrimary.Images(StringLookup.Decode(17242)), ImageListSecondary.Images(StringLookup.Decode(17242)))
            myBtn.ID = StringLookup.Decode(27981)
            myBtn.ShortcutKeyDisplayString = ""
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(28014))
            myBtn.ToolTip = myBtn.Description & StringLookup.Decode(1967) & myBtn.ShortcutKeyDisplayString
            AddHandler myBtn.Click, AddressOf ShowErrorDetails
            ind = mySplitButton.Items.Add(myBtn)

            ' Add to left menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(28055)) & StringLookup.Decode(1967) & Application.ProductName, My.Resources.DIcon16, My.Resources.DIcon32)
            myBtn.ID = StringLookup.Decode(28070)
            AddHandler myBtn.Click, AddressOf OnAboutClick
            ind = MainRibbon.ApplicationMenu.LeftPaneItems.Add(myBtn)

            ' Add to bottom menu
            myBtn = New RibbonButton(Application.ProductName & StringLookup.Decode(1967) & _mainResources.GetString(StringLookup.Decode(28087)), ImageListPrimary.Images(StringLookup.Decode(16672)), ImageListSecondary.Images(StringLookup.Decode(16672)))
            myBtn.ID = StringLookup.Decode(28106)
            AddHandler myBtn.Click, AddressOf OnOptionsClick
            ' BottomPaneItems is a separate collection from LeftPaneItems, so these two buttons
            ' appear along the bottom of the menu, apart from the left-pane groups.
            ind = MainRibbon.ApplicationMenu.BottomPaneItems.Add(myBtn)

            ' Add to bottom menu
            myBtn = New RibbonButton(_mainResources.GetString(StringLookup.Decode(28127)) & StringLookup.Decode(1967) & Application.ProductName, ImageListPrimary.Images(StringLookup.Decode(16422)), ImageListSecondary.Images(StringLookup.Decode(16422)))
            myBtn.ID = StringLookup.Decode(28140)
            AddHandler myBtn.Click, AddressOf OnExitClick
            ind = MainRibbon.ApplicationMenu.BottomPaneItems.Add(myBtn)

            ' Add to Config Toolbar
            myBtn = New RibbonButton("", ImageListPrimary.Images(StringLookup.Decode(17075)), ImageListSecondary.Images(StringLookup.Decode(17075)))
            myBtn.ID = StringLookup.Decode(28155)
            myBtn.Description = _mainResources.GetString(StringLookup.Decode(27553))
            myBtn.ToolTip = myBtn.Description
            myBtn.CanBeAddedToQat = False
            AddHandler myBtn.Click, AddressOf LaunchToolClick
            ind = MainRibbon.ConfigToolBar.Items.Add(myBtn)
        End Sub

    End Class
End Namespace
