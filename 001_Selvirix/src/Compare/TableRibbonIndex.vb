Namespace Compare
''' <summary>
''' Positions of the ribbon's table tab, its groups and their controls, as UpdateRibbonState
''' looks them up. The tab follows the Home tab; the groups follow the first group of the tab in
''' the order BuildDataExplorerTab adds them. A control's position counts its group's menus,
''' buttons, toggles and combos in the order the ribbon builders add them, those inside the group's toolbars
''' and toggle groups included and separators left out; a menu's items count within the menu.
''' </summary>
Friend Enum TableRibbonIndex
    Table = 1

    Copy = 1
    CopyToClipboard_Menu = 0
    CopyToClipboard_Tables = 1

    TreeSort = 2
    TreeSortByCols_AutoExpand = 0
    TreeSortByCols_SortColNames = 1
    TreeSortByCols_SortColOrder = 2
    TreeSortByCols_SortAsc = 3
    TreeSortByCols_SortDesc = 4

    PivotTable = 3
    PivotTable_ShowMaxValue = 0
    PivotTable_ShowMinValue = 1
    PivotTable_ShowMinMaxValue = 2
    ConstantValue_DisplayDate = 3
    PivotTable_SortByDates = 4
    PivotTable_SortByValConvention = 5
    PivotTable_SortAsc = 6
    PivotTable_SortDesc = 7

    Refresh = 4
    NewData_ManualRefresh = 1

    Layout = 5
    Layout_AutoSizeTrue = 3
    Layout_RowNumbers = 4
    Layout_WordwrapTrue = 5
    Layout_CellZoom = 6
    Layout_MultiColSort = 7
End Enum
End Namespace
