Namespace Selvirix
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the compare tab that the compare view selects, shows and hides step by step
    ''' (CompareStepsControl.ApplyStepState), appended after the explorer tab so the tab positions
    ''' UpdateRibbonState reads stay as they are. Its own groups hold the step check, the map
    ''' commands and the result toggles; between them sit the shared groups, which must be built
    ''' before this runs. The captions use the item's own ID as their resource key, as the shared
    ''' groups do.
    ''' </summary>
    Private Sub BuildCompareTab()
        'Compare Tab
        Dim rbrTemp As New C1.Win.C1Ribbon.RibbonTab(_mainResources.GetString(StringLookup.Decode(24818)))
        rbrTemp.ID = StringLookup.Decode(24818)
        MainRibbon.Tabs.Add(rbrTemp)

        'Step Group: the check of the step shown, on the two source steps and the map step
        Dim rbgTemp = AddCompareGroup(rbrTemp, 24839)
        AddCompareButton(rbgTemp, "UpdateStepStatus", AddressOf _compareView.UpdateStepStatus)

        'Map Group: fill the column map from the two sources
        rbgTemp = AddCompareGroup(rbrTemp, 24870)
        AddCompareButton(rbgTemp, "RelayEventOne", AddressOf _compareView.ImportFromStep1)
        AddCompareButton(rbgTemp, "RelayEventTwo", AddressOf _compareView.ImportFromStep1Simple)
        AddCompareButton(rbgTemp, "RelayEventThree", AddressOf _compareView.ImportFromStep2)

        'Map Rows Group: flags and deletion of map rows
        rbgTemp = AddCompareGroup(rbrTemp, 24923)
        AddCompareButton(rbgTemp, "RelayEventFour", AddressOf _compareView.RemoveEmptyMapRows)
        AddCompareButton(rbgTemp, "RelayEventFive", AddressOf _compareView.SetNewFlag)
        AddCompareButton(rbgTemp, "RelayEventSix", AddressOf _compareView.ClearNewFlag)
        AddCompareButton(rbgTemp, "RelayEventSeven", AddressOf _compareView.DeleteSelectedMapRows)
        AddCompareButton(rbgTemp, "RelayEventEight", AddressOf _compareView.DeleteAllMapRows)

        ' The shared groups, in the order BuildDataExplorerTab adds them; each view sets their state
        ' when it is shown.
        rbrTemp.Groups.Add(_firstGroup)
        rbrTemp.Groups.Add(_primaryGroup)
        rbrTemp.Groups.Add(_quinaryGroup)
        rbrTemp.Groups.Add(_fourthGroup)
        rbrTemp.Groups.Add(_fifthGroup)

        'Results Group: the key columns of the results grid
        rbgTemp = AddCompareGroup(rbrTemp, 25009)
        For Each toggleId In {32877, 32958}
            Dim tgbTemp As New C1.Win.C1Ribbon.RibbonToggleButton(Nothing)
            tgbTemp.ID = StringLookup.Decode(toggleId)
            tgbTemp.Text = _mainResources.GetString(StringLookup.Decode(toggleId))
            tgbTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
            tgbTemp.CanBeAddedToQat = False
            AddHandler tgbTemp.Click, AddressOf DispatchToggleClick
            tgbTemp.Pressed = False
            rbgTemp.Items.Add(tgbTemp)
        Next
    End Sub

    Private Function AddCompareGroup(ByVal tab As C1.Win.C1Ribbon.RibbonTab, ByVal groupId As Integer) As C1.Win.C1Ribbon.RibbonGroup
        Dim rbgTemp As New C1.Win.C1Ribbon.RibbonGroup(_mainResources.GetString(StringLookup.Decode(groupId)))
        rbgTemp.ID = StringLookup.Decode(groupId)
        rbgTemp.CanBeAddedToQat = False
        tab.Groups.Add(rbgTemp)
        Return rbgTemp
    End Function

    ' A command button whose ID, and caption key, is the name of the compare view's handler.
    Private Sub AddCompareButton(ByVal group As C1.Win.C1Ribbon.RibbonGroup, ByVal id As String, ByVal handler As EventHandler)
        Dim rbbtnTemp As New C1.Win.C1Ribbon.RibbonButton(_mainResources.GetString(id), Nothing, Nothing)
        rbbtnTemp.ID = id
        rbbtnTemp.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        rbbtnTemp.CanBeAddedToQat = False
        AddHandler rbbtnTemp.Click, handler
        group.Items.Add(rbbtnTemp)
    End Sub

End Class
End Namespace
