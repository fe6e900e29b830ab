Namespace Selvirix
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the compare tab that the compare view selects, shows and hides step by step
    ''' (CompareStepsControl.ApplyStepState), appended after the support tab so the tab positions
    ''' UpdateRibbonState reads stay as they are. Its own groups hold the step check, the map
    ''' commands and the result toggles; between them sit the shared groups, which must be built
    ''' before this runs. The captions use the item's own ID as their resource key, as the shared
    ''' groups do.
    ''' </summary>
    Private Sub BuildCompareTab()
        Dim rbrTemp As C1.Win.C1Ribbon.RibbonTab
        Dim rbgTemp As C1.Win.C1Ribbon.RibbonGroup
        Dim rbbtnTemp As C1.Win.C1Ribbon.RibbonButton
        Dim tgbTemp As C1.Win.C1Ribbon.RibbonToggleButton
        Dim nIndex As Integer
        Dim i As Integer

        'Compare Tab
        rbrTemp = New C1.Win.C1Ribbon.RibbonTab(_mainResources.GetString(StringLookup.Decode(24818)))
        rbrTemp.ID = StringLookup.Decode(24818)
        nIndex = MainRibbon.Tabs.Add(rbrTemp)

        'Step Group: the check of the step shown, on the two source steps and the map step
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(24839)))
        rbgTemp.ID = StringLookup.Decode(24839)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("UpdateStepStatus"), Nothing, Nothing)
        rbbtnTemp.ID = "UpdateStepStatus"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.UpdateStepStatus
        i = rbgTemp.Items.Add(rbbtnTemp)

        'Map Group: fill the column map from the two sources
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(24870)))
        rbgTemp.ID = StringLookup.Decode(24870)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventOne"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventOne"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventOne
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventTwo"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventTwo"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventTwo
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventThree"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventThree"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventThree
        i = rbgTemp.Items.Add(rbbtnTemp)

        'Map Rows Group: flags and deletion of map rows
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(24923)))
        rbgTemp.ID = StringLookup.Decode(24923)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventFour"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventFour"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventFour
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventFive"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventFive"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventFive
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventSix"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventSix"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventSix
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventSeven"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventSeven"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventSeven
        i = rbgTemp.Items.Add(rbbtnTemp)

        rbbtnTemp = New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString("RelayEventEight"), Nothing, Nothing)
        rbbtnTemp.ID = "RelayEventEight"
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, AddressOf _compareView.RelayEventEight
        i = rbgTemp.Items.Add(rbbtnTemp)

        ' The shared groups, in the order BuildSupportTab adds them; each view sets their state
        ' when it is shown.
        nIndex = rbrTemp.Groups.Add(_firstGroup)
        rbrTemp.Groups.Add(_primaryGroup)
        nIndex = rbrTemp.Groups.Add(_quinaryGroup)
        nIndex = rbrTemp.Groups.Add(_fourthGroup)
        rbrTemp.Groups.Add(_fifthGroup)

        'Results Group: the key columns of the results grid
        rbgTemp = New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(25009)))
        rbgTemp.ID = StringLookup.Decode(25009)
        rbgTemp.CanBeAddedToQat = False
        nIndex = rbrTemp.Groups.Add(rbgTemp)

        tgbTemp = New C1.Win.C1Ribbon.RibbonToggleButton(Nothing)
        tgbTemp.ID = StringLookup.Decode(32877)
        tgbTemp.Text = _mainResources.GetString(StringLookup.Decode(32877))
        tgbTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        tgbTemp.CanBeAddedToQat = False
        AddHandler tgbTemp.Click, AddressOf DispatchToggleClick
        tgbTemp.Pressed = False
        i = rbgTemp.Items.Add(tgbTemp)

        tgbTemp = New C1.Win.C1Ribbon.RibbonToggleButton(Nothing)
        tgbTemp.ID = StringLookup.Decode(32958)
        tgbTemp.Text = _mainResources.GetString(StringLookup.Decode(32958))
        tgbTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        tgbTemp.CanBeAddedToQat = False
        AddHandler tgbTemp.Click, AddressOf DispatchToggleClick
        tgbTemp.Pressed = False
        i = rbgTemp.Items.Add(tgbTemp)
    End Sub

End Class
End Namespace
