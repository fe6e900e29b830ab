' Builds two ribbon groups of toggle buttons for the main form and stores them in the
' _primaryGroup and _quinaryGroup fields. Each button takes an image from one of two image lists,
' a description from _mainResources, and the same Click handler, DispatchToggleClick, so that
' handler has to tell buttons apart by their ID. Buttons sit either alone or inside toggle groups
' within toolbars, and each toggle group decides whether one of its choices must always stay
' pressed. The method only fills the fields and adds neither group to a tab, so a caller has to
' place them before they appear.
Namespace Selvirix
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call builds fresh group, toolbar and button objects and overwrites both fields rather
    ''' than reusing what an earlier call created.
    ''' </summary>
    Private Sub BuildRibbon()
        ' The caption is looked up in _mainResources by the same key that becomes the ID. The ID
        ' therefore stays fixed while the visible caption follows the resources.
        _primaryGroup = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.GetText(24956)))
        _primaryGroup.ID = StringLookup.GetText(24956)
        _primaryGroup.CanBeAddedToQat = False

        Dim rbSeparator As C1.Win.C1Ribbon.RibbonSeparator
        Dim index As Integer

        ' This toggle button goes straight into the group rather than into a toggle group, so its
        ' pressed state does not depend on any other button. It is also the only button here given
        ' a Text; the rest show just an image and a tooltip.
        Dim rbButton As New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(20095)))
        rbButton.ID = StringLookup.GetText(30370)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.Text = _mainResources.GetString(StringLookup.GetText(30415))
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(30436))
        ' ShortcutKeyDisplayString was just set to empty, so the tooltip is the description, then
        ' the separator text from lookup 1967, and nothing more. The join happens once here, so
        ' changing the shortcut string later would not update the tooltip.
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        ' Every button in both groups shares this handler. A new button needs an ID that
        ' DispatchToggleClick can recognise.
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButton.Pressed = False
        index = _primaryGroup.Items.Add(rbButton)
        ' rbToolBar_4 and rbButtonGroup_4 are reassigned several times below. Each earlier toolbar
        ' or toggle group has already been added to its parent, so reassigning only drops the
        ' local reference.
        Dim rbToolBar_4 As New C1.Win.C1Ribbon.RibbonToolBar
        rbToolBar_4.ID = StringLookup.GetText(30489)
        index = _primaryGroup.Items.Add(rbToolBar_4)
        Dim rbButtonGroup_4 As New C1.Win.C1Ribbon.RibbonToggleGroup
        rbButtonGroup_4.ID = StringLookup.GetText(30530)
        rbButtonGroup_4.CanBeAddedToQat = False
        ' With AllowAllButtonsUp False, one button in this group has to stay pressed, which makes
        ' its two buttons an either-or choice.
        rbButtonGroup_4.AllowAllButtonsUp = False
        index = rbToolBar_4.Items.Add(rbButtonGroup_4)
        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(21135)))
        rbButton.ID = StringLookup.GetText(30575)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(30624))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        ' Setting Pressed before the button joins the group makes it the group's starting choice.
        ' The second button starts released.
        rbButton.Pressed = True
        rbButtonGroup_4.Items.Add(rbButton)
        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(21089)))
        rbButton.ID = StringLookup.GetText(30667)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(30724))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        index = rbButtonGroup_4.Items.Add(rbButton)

        ' The separator splits this toolbar into two independent toggle groups, so pressing a
        ' button in one never releases a button in the other.
        rbSeparator = New C1.Win.C1Ribbon.RibbonSeparator
        index = rbToolBar_4.Items.Add(rbSeparator)
        rbButtonGroup_4 = New C1.Win.C1Ribbon.RibbonToggleGroup
        rbButtonGroup_4.ID = StringLookup.GetText(30775)
        rbButtonGroup_4.CanBeAddedToQat = False
        rbButtonGroup_4.AllowAllButtonsUp = False
        rbToolBar_4.Items.Add(rbButtonGroup_4)

        ' Images here come from ImageListPrimary rather than Images16. The same two keys, 14981
        ' and 15008, are used again for the matching pair at the end of the method.
        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.GetText(14981)))
        rbButton.ID = StringLookup.GetText(30818)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(30869))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButton.Pressed = True
        index = rbButtonGroup_4.Items.Add(rbButton)

        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.GetText(15008)))
        rbButton.ID = StringLookup.GetText(30912)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(30965))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        index = rbButtonGroup_4.Items.Add(rbButton)

        ' The second group follows the same pattern: the caption comes from _mainResources, the ID
        ' equals the resource key, and two toolbars are stacked inside it.
        _quinaryGroup = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.GetText(24979)))
        _quinaryGroup.ID = StringLookup.GetText(24979)
        _quinaryGroup.CanBeAddedToQat = False
        rbToolBar_4 = New C1.Win.C1Ribbon.RibbonToolBar
        rbToolBar_4.ID = StringLookup.GetText(31010)
        index = _quinaryGroup.Items.Add(rbToolBar_4)
        rbButtonGroup_4 = New C1.Win.C1Ribbon.RibbonToggleGroup
        rbButtonGroup_4.ID = StringLookup.GetText(31055)
        rbButtonGroup_4.CanBeAddedToQat = False
        ' This is the only toggle group that allows all buttons up, and none of its three buttons
        ' is set pressed. It starts with no choice made, and the user can clear a choice by
        ' clicking the pressed button again.
        rbButtonGroup_4.AllowAllButtonsUp = True
        index = rbToolBar_4.Items.Add(rbButtonGroup_4)

        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(21078)))
        rbButton.ID = StringLookup.GetText(31096)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31133))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButtonGroup_4.Items.Add(rbButton)

        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(19801)))
        rbButton.ID = StringLookup.GetText(31170)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31225))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButtonGroup_4.Items.Add(rbButton)

        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.GetText(13415)))
        rbButton.ID = StringLookup.GetText(31280)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31319))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        index = rbButtonGroup_4.Items.Add(rbButton)

        ' The separator comes before a lone toggle button outside any toggle group. That button
        ' flips on each click without affecting the three buttons above.
        rbSeparator = New C1.Win.C1Ribbon.RibbonSeparator
        rbToolBar_4.Items.Add(rbSeparator)

        ' Like the first standalone button, this one is explicitly set to start released.
        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.GetText(9359)))
        rbButton.ID = StringLookup.GetText(31366)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31413))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButton.Pressed = False
        index = rbToolBar_4.Items.Add(rbButton)

        ' This is the second toolbar of _quinaryGroup. Unlike the earlier toolbars, it sets
        ' CanBeAddedToQat False on itself, matching every group and button built here.
        rbToolBar_4 = New C1.Win.C1Ribbon.RibbonToolBar
        rbToolBar_4.ID = StringLookup.GetText(31440)
        rbToolBar_4.CanBeAddedToQat = False
        index = _quinaryGroup.Items.Add(rbToolBar_4)
        rbButtonGroup_4 = New C1.Win.C1Ribbon.RibbonToggleGroup
        rbButtonGroup_4.ID = StringLookup.GetText(31485)
        rbButtonGroup_4.CanBeAddedToQat = False
        rbButtonGroup_4.AllowAllButtonsUp = False
        rbToolBar_4.Items.Add(rbButtonGroup_4)

        ' This toolbar mirrors the toolbar in _primaryGroup: two exclusive toggle groups of two
        ' buttons each, with the first of each pressed. It reuses image keys 21089, 14981 and
        ' 15008 but with its own IDs and descriptions, so the handler can tell the two copies
        ' apart.
        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(21112)))
        rbButton.ID = StringLookup.GetText(31528)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31567))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButton.Pressed = True
        index = rbButtonGroup_4.Items.Add(rbButton)

        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.GetText(21089)))
        rbButton.ID = StringLookup.GetText(31608)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31647))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButtonGroup_4.Items.Add(rbButton)

        rbSeparator = New C1.Win.C1Ribbon.RibbonSeparator
        rbToolBar_4.Items.Add(rbSeparator)
        ' This is a new exclusive group after the separator. Like the others it disallows all
        ' buttons up, so it relies on the Pressed setting below for a starting choice.
        rbButtonGroup_4 = New C1.Win.C1Ribbon.RibbonToggleGroup
        rbButtonGroup_4.ID = StringLookup.GetText(31690)
        rbButtonGroup_4.CanBeAddedToQat = False
        rbButtonGroup_4.AllowAllButtonsUp = False
        rbToolBar_4.Items.Add(rbButtonGroup_4)

        ' Setting Pressed = True picks the default of this last pair. In each group with
        ' AllowAllButtonsUp False, exactly one button is pressed here, so every either-or option
        ' starts with a defined choice.
        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.GetText(14981)))
        rbButton.ID = StringLookup.GetText(31737)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31792))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        rbButton.Pressed = True
        index = rbButtonGroup_4.Items.Add(rbButton)

        rbButton = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.GetText(15008)))
        rbButton.ID = StringLookup.GetText(31839)
        rbButton.CanBeAddedToQat = False
        rbButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbButton.ShortcutKeyDisplayString = ""
        rbButton.Description = _mainResources.GetString(StringLookup.GetText(31896))
        rbButton.ToolTip = rbButton.Description & StringLookup.GetText(1967) & rbButton.ShortcutKeyDisplayString
        AddHandler rbButton.Click, AddressOf DispatchToggleClick
        ' Item order in each collection follows the order of these Add calls, so moving a block
        ' changes where its button appears in the toolbar.
        index = rbButtonGroup_4.Items.Add(rbButton)
    End Sub

End Class
End Namespace
