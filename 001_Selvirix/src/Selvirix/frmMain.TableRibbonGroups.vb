' Builds three ribbon groups for the main form and keeps them in _firstGroup, _fourthGroup and
' _fifthGroup. The first group holds a drop-down menu with one button and a four-entry list. The
' fourth holds a large button and a toggle. The fifth holds a menu of two buttons plus two
' toolbars of small image-only buttons and toggles. Every caption and description is read from
' _mainResources, and every image from ImageListPrimary, ImageListSecondary or Images16, using
' keys returned by StringLookup.Lookup. Events go to four handlers: DispatchButtonClick,
' DispatchToggleClick, DispatchComboChange and RouteTabEvent. The resource manager and image lists
' must be ready before InitializeRibbon runs.
Namespace Selvirix
    Partial Public Class frmMain
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The locals itemButton, itemToggle, itemMenu and itemBar are reused for one item after
        ''' another. Each item is added to its parent collection before its variable is reassigned,
        ''' so nothing already built is lost. Keep that add-then-reassign order when inserting new
        ''' items.
        ''' </summary>
        Private Sub InitializeRibbon()

            ' The caption is the resource string under key Lookup(9788), while the ID comes from a
            ' different lookup; the fourth and fifth groups instead use one lookup for both
            ' caption key and ID.
            _firstGroup = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Lookup(9788)))
            _firstGroup.ID = StringLookup.Lookup(28734)
            ' Every group and item here sets CanBeAddedToQat to False except the two toolbars,
            ' which leave it at its default.
            _firstGroup.CanBeAddedToQat = False
            Dim itemButton As C1.Win.C1Ribbon.RibbonButton
            Dim itemCombo As C1.Win.C1Ribbon.RibbonComboBox
            ' This menu object lives in _firstGroup.Items once added, which is why the same
            ' variable can later be pointed at the fifth group's menu.
            Dim itemMenu As New C1.Win.C1Ribbon.RibbonMenu()
            itemMenu.ID = StringLookup.Lookup(28761)
            itemMenu.CanBeAddedToQat = False
            itemMenu.Text = _mainResources.GetString(StringLookup.Lookup(26044))
            ' Small and large images are fetched with the same key from ImageListPrimary and
            ' ImageListSecondary, so both lists need an entry under that key for both sizes to
            ' appear.
            itemMenu.SmallImage = ImageListPrimary.Images(StringLookup.Lookup(9788))
            itemMenu.LargeImage = ImageListSecondary.Images(StringLookup.Lookup(9788))
            itemMenu.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            itemMenu.Description = _mainResources.GetString(StringLookup.Lookup(26044))
            _firstGroup.Items.Add(itemMenu)
            ' This constructor takes text, small image and large image in one call; the toolbar
            ' buttons further down use the one-image form and set text separately or not at all.
            itemButton = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString(StringLookup.Lookup(26044)), ImageListPrimary.Images(StringLookup.Lookup(9788)), ImageListSecondary.Images(StringLookup.Lookup(9788)))
            itemButton.ID = StringLookup.Lookup(28808)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.ShortcutKeyDisplayString = StringLookup.Lookup(28847)
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(26044))
            ' The tooltip is built once from Description, the Lookup(1967) piece and the shortcut
            ' string, so it is a snapshot: changing Description or ShortcutKeyDisplayString
            ' afterwards does not update it.
            itemButton.ToolTip = itemButton.Description & StringLookup.Lookup(1967) & itemButton.ShortcutKeyDisplayString
            ' DispatchButtonClick is shared by most buttons in this method, so the distinct ID set
            ' above is what lets it tell this button apart.
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemMenu.Items.Add(itemButton)
            itemCombo = New C1.Win.C1Ribbon.RibbonComboBox()
            itemCombo.CanBeAddedToQat = False
            ' The combo is the only item given a Name instead of an ID.
            itemCombo.Name = StringLookup.Lookup(28868)
            itemCombo.Label = _mainResources.GetString(StringLookup.Lookup(28911))
            itemCombo.SmallImage = ImageListPrimary.Images(StringLookup.Lookup(13083))
            ' DropDownList limits the combo to the four entries added below, with no free text.
            itemCombo.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
            itemCombo.Items.Add(_mainResources.GetString(StringLookup.Lookup(28920)))
            itemCombo.Items.Add(_mainResources.GetString(StringLookup.Lookup(28955)))
            itemCombo.Items.Add(_mainResources.GetString(StringLookup.Lookup(28996)))
            itemCombo.Items.Add(_mainResources.GetString(StringLookup.Lookup(29031)))
            itemCombo.TextAreaWidth = 130
            ' The handler is attached before SelectedIndex is set, so if that assignment raises
            ' SelectedIndexChanged, DispatchComboChange already runs during setup; swapping these
            ' two lines would skip that initial call.
            AddHandler itemCombo.SelectedIndexChanged, AddressOf DispatchComboChange
            ' The index is zero-based, so the second of the four entries, the Lookup(28955)
            ' string, starts selected.
            itemCombo.SelectedIndex = 1
            itemMenu.Items.Add(itemCombo)

            _fourthGroup = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Lookup(25000)))
            _fourthGroup.ID = StringLookup.Lookup(25000)
            _fourthGroup.CanBeAddedToQat = False
            itemButton = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString(StringLookup.Lookup(14050)), ImageListPrimary.Images(StringLookup.Lookup(14050)), ImageListSecondary.Images(StringLookup.Lookup(14050)))
            itemButton.ID = StringLookup.Lookup(29048)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            ' With an empty shortcut string, the tooltip built below ends with the Lookup(1967)
            ' piece and nothing after it.
            itemButton.ShortcutKeyDisplayString = ""
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(29097))
            itemButton.ToolTip = itemButton.Description & StringLookup.Lookup(1967) & itemButton.ShortcutKeyDisplayString
            ' This is the only item whose click goes to RouteTabEvent rather than to one of the
            ' dispatch handlers.
            AddHandler itemButton.Click, AddressOf RouteTabEvent
            _fourthGroup.Items.Add(itemButton)
            ' Only the small image goes through the constructor; the large image is assigned
            ' separately below.
            Dim itemToggle As New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.Lookup(18748)))
            itemToggle.ID = StringLookup.Lookup(29120)
            itemToggle.CanBeAddedToQat = False
            itemToggle.LargeImage = ImageListSecondary.Images(StringLookup.Lookup(18748))
            itemToggle.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            itemToggle.Text = _mainResources.GetString(StringLookup.Lookup(29149))
            itemToggle.ShortcutKeyDisplayString = ""
            itemToggle.Description = _mainResources.GetString(StringLookup.Lookup(29170))
            itemToggle.ToolTip = itemToggle.Description & StringLookup.Lookup(1967) & itemToggle.ShortcutKeyDisplayString
            AddHandler itemToggle.Click, AddressOf DispatchToggleClick
            ' Every toggle in this method starts unpressed, and Pressed is set only after its
            ' Click handler is attached.
            itemToggle.Pressed = False
            _fourthGroup.Items.Add(itemToggle)

            _fifthGroup = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Lookup(3653)))
            _fifthGroup.ID = StringLookup.Lookup(3653)
            _fifthGroup.CanBeAddedToQat = False
            ' Reassigning itemMenu is fine because the first menu was already added to
            ' _firstGroup.
            itemMenu = New C1.Win.C1Ribbon.RibbonMenu()
            itemMenu.ID = StringLookup.Lookup(29199)
            itemMenu.CanBeAddedToQat = False
            itemMenu.Text = _mainResources.GetString(StringLookup.Lookup(29234))
            itemMenu.SmallImage = ImageListPrimary.Images(StringLookup.Lookup(11336))
            itemMenu.LargeImage = ImageListSecondary.Images(StringLookup.Lookup(11336))
            itemMenu.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            itemMenu.Description = _mainResources.GetString(StringLookup.Lookup(29249))
            _fifthGroup.Items.Add(itemMenu)
            ' Both entries of this menu use the same small image key, Lookup(11336), as the menu
            ' itself; they differ only by ID, text and description.
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(11336)))
            itemButton.ID = StringLookup.Lookup(29284)
            itemButton.CanBeAddedToQat = False
            itemButton.Text = _mainResources.GetString(StringLookup.Lookup(29329))
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(29364))
            ' Unlike the first menu's button, these tooltips are the description alone, with no
            ' separator or shortcut.
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemMenu.Items.Add(itemButton)
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(11336)))
            itemButton.ID = StringLookup.Lookup(29407)
            itemButton.CanBeAddedToQat = False
            itemButton.Text = _mainResources.GetString(StringLookup.Lookup(29448))
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(29481))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemMenu.Items.Add(itemButton)

            ' The toolbar lays its items out as a row inside _fifthGroup. Its items carry no text,
            ' so the image and tooltip are all that identify each one.
            Dim itemBar As New C1.Win.C1Ribbon.RibbonToolBar()
            itemBar.ID = StringLookup.Lookup(29522)
            _fifthGroup.Items.Add(itemBar)
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(9586)))
            itemButton.ID = StringLookup.Lookup(29567)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(29602))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemBar.Items.Add(itemButton)
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(14427)))
            itemButton.ID = StringLookup.Lookup(29641)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(29676))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemBar.Items.Add(itemButton)
            ' Text is cleared so the toggle shows only its image. The tooltip still goes through
            ' the concatenation and, with an empty shortcut, ends with the Lookup(1967) piece.
            itemToggle = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.Lookup(9049)))
            itemToggle.ID = StringLookup.Lookup(29709)
            itemToggle.CanBeAddedToQat = False
            itemToggle.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemToggle.Text = ""
            itemToggle.ShortcutKeyDisplayString = ""
            itemToggle.Description = _mainResources.GetString(StringLookup.Lookup(29762))
            itemToggle.ToolTip = itemToggle.Description & StringLookup.Lookup(1967) & itemToggle.ShortcutKeyDisplayString
            AddHandler itemToggle.Click, AddressOf DispatchToggleClick
            itemToggle.Pressed = False
            itemBar.Items.Add(itemToggle)
            ' Images16 is a third image list; this toggle and two later items take their image
            ' from it instead of ImageListPrimary.
            itemToggle = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.Lookup(21227)))
            itemToggle.ID = StringLookup.Lookup(29805)
            itemToggle.CanBeAddedToQat = False
            itemToggle.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemToggle.Text = ""
            itemToggle.ShortcutKeyDisplayString = ""
            itemToggle.Description = _mainResources.GetString(StringLookup.Lookup(29832))
            itemToggle.ToolTip = itemToggle.Description
            AddHandler itemToggle.Click, AddressOf DispatchToggleClick
            itemToggle.Pressed = False
            itemBar.Items.Add(itemToggle)
            itemToggle = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.Lookup(16256)))
            itemToggle.ID = StringLookup.Lookup(29867)
            itemToggle.CanBeAddedToQat = False
            itemToggle.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemToggle.Text = ""
            itemToggle.ShortcutKeyDisplayString = ""
            itemToggle.Description = _mainResources.GetString(StringLookup.Lookup(29894))
            itemToggle.ToolTip = itemToggle.Description
            AddHandler itemToggle.Click, AddressOf DispatchToggleClick
            itemToggle.Pressed = False
            itemBar.Items.Add(itemToggle)
            itemToggle = New C1.Win.C1Ribbon.RibbonToggleButton(ImageListPrimary.Images(StringLookup.Lookup(16343)))
            itemToggle.ID = StringLookup.Lookup(29929)
            itemToggle.CanBeAddedToQat = False
            itemToggle.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemToggle.Text = ""
            itemToggle.ShortcutKeyDisplayString = ""
            itemToggle.Description = _mainResources.GetString(StringLookup.Lookup(29956))
            itemToggle.ToolTip = itemToggle.Description
            AddHandler itemToggle.Click, AddressOf DispatchToggleClick
            itemToggle.Pressed = False
            itemBar.Items.Add(itemToggle)

            ' A second toolbar starts here, reassigning itemBar only after the first toolbar was
            ' added to _fifthGroup.
            itemBar = New C1.Win.C1Ribbon.RibbonToolBar()
            itemBar.ID = StringLookup.Lookup(29981)
            _fifthGroup.Items.Add(itemBar)
            itemToggle = New C1.Win.C1Ribbon.RibbonToggleButton(Images16.Images(StringLookup.Lookup(21240)))
            itemToggle.ID = StringLookup.Lookup(30014)
            itemToggle.CanBeAddedToQat = False
            itemToggle.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemToggle.Text = ""
            itemToggle.ShortcutKeyDisplayString = ""
            itemToggle.Description = _mainResources.GetString(StringLookup.Lookup(30055))
            itemToggle.ToolTip = itemToggle.Description
            AddHandler itemToggle.Click, AddressOf DispatchToggleClick
            itemToggle.Pressed = False
            itemBar.Items.Add(itemToggle)
            ' Buttons in this toolbar have no pressed state, and their clicks go to
            ' DispatchButtonClick like the menu buttons.
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(14981)))
            itemButton.ID = StringLookup.Lookup(30094)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(30131))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemBar.Items.Add(itemButton)
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(15008)))
            itemButton.ID = StringLookup.Lookup(30166)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(30205))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemBar.Items.Add(itemButton)
            itemButton = New C1.Win.C1Ribbon.RibbonButton(Images16.Images(StringLookup.Lookup(19682)))
            itemButton.ID = StringLookup.Lookup(30242)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(30273))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemBar.Items.Add(itemButton)
            ' After this last button the groups exist only in _firstGroup, _fourthGroup and
            ' _fifthGroup; nothing in this method places them on a tab or ribbon.
            itemButton = New C1.Win.C1Ribbon.RibbonButton(ImageListPrimary.Images(StringLookup.Lookup(10924)))
            itemButton.ID = StringLookup.Lookup(30302)
            itemButton.CanBeAddedToQat = False
            itemButton.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
            itemButton.Description = _mainResources.GetString(StringLookup.Lookup(30337))
            itemButton.ToolTip = itemButton.Description
            AddHandler itemButton.Click, AddressOf DispatchButtonClick
            itemBar.Items.Add(itemButton)

        End Sub

    End Class
End Namespace
