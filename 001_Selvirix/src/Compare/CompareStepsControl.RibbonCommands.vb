' Keeps the main form's ribbon in step with the compare step on screen, and sends ribbon commands
' and view events to that step's view. UpdateRibbonState and ExecuteRibbonCommand pick their
' target the same way. The first data source step maps to LeftData, the second to RightData, the
' results step to CompareResults, and any other step does nothing. UpdateRibbonState reads the
' chosen copy mode from the ribbon into the target, then writes the target's table and layout
' settings out to the ribbon toggles. ExecuteRibbonCommand matches a command string against
' resource texts and calls the matching action on the same target.
Imports TALBETOR
Imports C1.Win.C1Ribbon
Imports Selvirix

Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits UserControl



    ''' <summary>
    ''' Works from the step passed in, not from _currentStep, which the other two methods read. The
    ''' caller must pass the step whose view is showing for the ribbon to match it. For a data
    ''' source step, every Table tab group below is synced. For ViewResults only the copy mode and
    ''' the Layout group are synced, so the tree, pivot and refresh toggles keep whatever state the
    ''' previous step left.
    ''' </summary>
    Friend Sub UpdateRibbonState(ByVal selectedStep As CompareStepsEnum)


        ' For the three handled steps exactly one of these two ends up set, and that choice
        ' decides which branch below runs.
        Dim data As ucData = Nothing
        Dim isResults As Boolean = False
        Select Case selectedStep
            Case CompareStepsEnum.DataSource1
                data = Me.LeftData
            Case CompareStepsEnum.DataSource2
                data = Me.RightData
            Case CompareStepsEnum.ViewResults
                isResults = True
            Case CompareStepsEnum.MapData
                ' The map and compare steps leave the ribbon untouched, as does any step value not
                ' listed.
                Exit Sub
            Case CompareStepsEnum.CompareData
                Exit Sub
            Case Else
                Exit Sub
        End Select

        If data IsNot Nothing Then
            ' Ribbon tabs, groups and items are looked up by position, with TableRibbonIndex values
            ' cast to Integer. The ribbon's item order must match those enum values, or inserting a
            ' control shifts every lookup after it.
            With MainForm.MainRibbon
                '--- Table Ribbon Section ---
                Dim copyGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.Copy))
                Dim copyMenu As RibbonMenu = copyGroup.Items.Item(CInt(TableRibbonIndex.CopyToClipboard_Menu))
                Dim copyModeCombo As RibbonComboBox = copyMenu.Items.Item(CInt(TableRibbonIndex.CopyToClipboard_Tables))
                ' This is the one transfer that runs from the ribbon into the settings rather than
                ' the other way. The combo's SelectedIndex is cast straight to the copy mode enum,
                ' so the combo's item order must match the enum's values: index 1 becomes the
                ' member whose value is 1.
                data.Settings.DataClipboardCopyMode = CType(copyModeCombo.SelectedIndex, TALBETOR.ClipboardCopyModeEnum)

                Dim treeSortGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.TreeSort))
                Dim toggle As RibbonToggleButton
                ' Each boolean setting drives one toggle both ways. True presses it and False
                ' releases it, so a press left over from the other data source is cleared.
                If data.Settings.DataTreeAutoExpandCols = True Then
                    toggle = treeSortGroup.Items.Item(CInt(TableRibbonIndex.TreeSortByCols_AutoExpand))
                    toggle.Pressed = True
                Else
                    toggle = treeSortGroup.Items.Item(CInt(TableRibbonIndex.TreeSortByCols_AutoExpand))
                    toggle.Pressed = False
                End If

                ' Name presses the SortColNames toggle; any other sort parameter presses
                ' SortColOrder.
                If data.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Name Then
                    toggle = treeSortGroup.Items.Item(CInt(TableRibbonIndex.TreeSortByCols_SortColNames))
                    toggle.Pressed = True
                Else
                    toggle = treeSortGroup.Items.Item(CInt(TableRibbonIndex.TreeSortByCols_SortColOrder))
                    toggle.Pressed = True
                End If

                ' Any value other than Ascending, not only Descending, presses the descending
                ' toggle.
                If data.Settings.DataTreeSortCols = SortDirectionEnum.Ascending Then
                    toggle = treeSortGroup.Items.Item(CInt(TableRibbonIndex.TreeSortByCols_SortAsc))
                    toggle.Pressed = True
                Else
                    toggle = treeSortGroup.Items.Item(CInt(TableRibbonIndex.TreeSortByCols_SortDesc))
                    toggle.Pressed = True
                End If


                Dim pivotGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.PivotTable))
                ' Each listed display option presses one pivot toggle. ValueWithCount goes to
                ' ShowMaxValue, ValueWithCountAndTotal to ShowMinValue, and ValueWithPercentage to
                ' ShowMinMaxValue; these cases alone fix the pairing.
                Select Case data.Settings.TreeValueDisplayOption
                    Case TreeValueDisplayEnum.ValueWithCount
                        toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_ShowMaxValue))
                        toggle.Pressed = True
                    Case TreeValueDisplayEnum.ValueWithCountAndTotal
                        toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_ShowMinValue))
                        toggle.Pressed = True
                    Case TreeValueDisplayEnum.ValueWithPercentage
                        toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_ShowMinMaxValue))
                        toggle.Pressed = True

                    ' Any other display option releases all three toggles, so none of them shows
                    ' as active.
                    Case Else
                        toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_ShowMaxValue))
                        toggle.Pressed = False
                        toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_ShowMinValue))
                        toggle.Pressed = False
                        toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_ShowMinMaxValue))
                        toggle.Pressed = False

                End Select


                ' Name presses the SortByDates toggle; any other value presses
                ' SortByValConvention.
                If data.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Name Then
                    toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_SortByDates))
                    toggle.Pressed = True
                Else
                    toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_SortByValConvention))
                    toggle.Pressed = True
                End If


                ' Any value other than Ascending presses the descending toggle.
                If data.Settings.DataTreeSortValues = SortDirectionEnum.Ascending Then
                    toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_SortAsc))
                    toggle.Pressed = True
                Else
                    toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.PivotTable_SortDesc))
                    toggle.Pressed = True
                End If


                ' The date-only toggle is fetched from the pivot group with a ConstantValue_
                ' index, so that index must point into the pivot group's own item list.
                If data.Settings.DataTreeDateOnly Then
                    toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.ConstantValue_DisplayDate))
                    toggle.Pressed = True
                Else
                    toggle = pivotGroup.Items.Item(CInt(TableRibbonIndex.ConstantValue_DisplayDate))
                    toggle.Pressed = False
                End If

                Dim refreshGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.Refresh))
                ' Manual loading is shown by pressing ManualRefresh, and automatic loading
                ' releases it.
                If data.Settings.DataLoadManual = True Then
                    toggle = refreshGroup.Items.Item(CInt(TableRibbonIndex.NewData_ManualRefresh))
                    toggle.Pressed = True
                Else
                    toggle = refreshGroup.Items.Item(CInt(TableRibbonIndex.NewData_ManualRefresh))
                    toggle.Pressed = False
                End If


                ' The Layout toggles use the same indices here as in the results branch, so both
                ' kinds of view share one set of ribbon buttons.
                Dim layoutGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.Layout))
                If data.Settings.TableCellZoom = True Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_CellZoom))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_CellZoom))
                    toggle.Pressed = False
                End If

                If data.Settings.AutoSizeColumnsOnLoad Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_AutoSizeTrue))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_AutoSizeTrue))
                    toggle.Pressed = False
                End If

                If data.Settings.ShowRowNumber Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_RowNumbers))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_RowNumbers))
                    toggle.Pressed = False
                End If

                If data.Settings.TableWordWrap = True Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_WordwrapTrue))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_WordwrapTrue))
                    toggle.Pressed = False
                End If

                If data.Settings.MultiColumnSort = True Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_MultiColSort))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_MultiColSort))
                    toggle.Pressed = False
                End If
            End With
        ElseIf isResults = True Then
            ' CompareResults exposes the copy mode and layout values directly, not through a
            ' Settings object, and its branch syncs nothing beyond those.
            With MainForm.MainRibbon
                '--- Table Ribbon Section ---
                Dim copyGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.Copy))
                Dim copyMenu As RibbonMenu = copyGroup.Items.Item(CInt(TableRibbonIndex.CopyToClipboard_Menu))
                Dim copyModeCombo As RibbonComboBox = copyMenu.Items.Item(CInt(TableRibbonIndex.CopyToClipboard_Tables))
                Me.CompareResults.DataClipboardCopyMode = CType(copyModeCombo.SelectedIndex, TALBETOR.ClipboardCopyModeEnum)

                Dim layoutGroup As RibbonGroup = .Tabs.Item(CInt(TableRibbonIndex.Table)).Groups.Item(CInt(TableRibbonIndex.Layout))
                Dim toggle As RibbonToggleButton
                If Me.CompareResults.TableCellZoom = True Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_CellZoom))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_CellZoom))
                    toggle.Pressed = False
                End If

                If Me.CompareResults.AutoSizeColumnsOnLoad Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_AutoSizeTrue))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_AutoSizeTrue))
                    toggle.Pressed = False
                End If

                If Me.CompareResults.ShowRowNumber Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_RowNumbers))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_RowNumbers))
                    toggle.Pressed = False
                End If

                If Me.CompareResults.TableWordWrap = True Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_WordwrapTrue))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_WordwrapTrue))
                    toggle.Pressed = False
                End If

                If Me.CompareResults.MultiColumnSort = True Then
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_MultiColSort))
                    toggle.Pressed = True
                Else
                    toggle = layoutGroup.Items.Item(CInt(TableRibbonIndex.Layout_MultiColSort))
                    toggle.Pressed = False
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Forwards a view event to the node-selection handler of the data source view for the current
    ''' step. On the map, compare and results steps the event is ignored.
    ''' </summary>
    Friend Sub HandleActiveViewEvent(ByVal sender As Object, ByVal e As System.EventArgs)

        Select Case Me._currentStep
            Case CompareStepsEnum.DataSource1
                Me.LeftData.OnNodeSelected(sender, e)

            Case CompareStepsEnum.DataSource2
                Me.RightData.OnNodeSelected(sender, e)

        End Select

    End Sub


    ''' <summary>
    ''' Sends a ribbon command string to the view for _currentStep. The string is compared with
    ''' texts returned by ResourceLookup.GetString, so callers must pass exactly that text. A
    ''' command that matches no case does nothing.
    ''' </summary>
    Friend Sub ExecuteRibbonCommand(ByVal command As String)


        Dim data As ucData = Nothing
        Dim isResults As Boolean = False
        Select Case Me._currentStep
            Case CompareStepsEnum.DataSource1
                data = Me.LeftData
            Case CompareStepsEnum.DataSource2
                data = Me.RightData
            Case CompareStepsEnum.ViewResults
                isResults = True
            ' Any other step leaves both targets unset, so the command is dropped.
            Case Else
        End Select
        If data IsNot Nothing Then
            ' Select Case evaluates each GetString call in order until one equals the command, so
            ' a command near the end costs several lookups. If two ids returned the same text,
            ' only the first of those cases would run.
            Select Case command
                Case ResourceLookup.GetString(29567)
                    data.AutoSizeCols()
                Case ResourceLookup.GetString(29641)
                    data.AutoSizeRows()
                Case ResourceLookup.GetString(30094)
                    data.SortAscending()
                Case ResourceLookup.GetString(30166)
                    data.SortDescending()
                Case ResourceLookup.GetString(30242)
                    data.SortRemove()
                Case ResourceLookup.GetString(30302)
                    data.FilterRemove()
                Case ResourceLookup.GetString(29284)
                    data.RemoveTableLayout()
                Case ResourceLookup.GetString(29407)
                    data.RemoveAllLayouts()
                Case ResourceLookup.GetString(28808)
                    data.CopyDataToClipboard()
            End Select
        ElseIf isResults = True Then
            ' Holds the same commands in the same order as the data branch, applied to
            ' CompareResults. A new command must be added to both lists to work on every step.
            Select Case command
                Case ResourceLookup.GetString(29567)
                    Me.CompareResults.AutoSizeCols()
                Case ResourceLookup.GetString(29641)
                    Me.CompareResults.AutoSizeRows()
                Case ResourceLookup.GetString(30094)
                    Me.CompareResults.SortAscending()
                Case ResourceLookup.GetString(30166)
                    Me.CompareResults.SortDescending()
                Case ResourceLookup.GetString(30242)
                    Me.CompareResults.SortRemove()
                Case ResourceLookup.GetString(30302)
                    Me.CompareResults.FilterRemove()
                Case ResourceLookup.GetString(29284)
                    Me.CompareResults.RemoveTableLayout()
                Case ResourceLookup.GetString(29407)
                    Me.CompareResults.RemoveAllLayouts()
                Case ResourceLookup.GetString(28808)
                    Me.CompareResults.CopyDataToClipboard()
            End Select
        End If
    End Sub

End Class
End Namespace
