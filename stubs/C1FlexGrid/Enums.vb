' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. Enumerations: only the members the program names or casts.
Namespace C1.Win.C1FlexGrid

    Public Enum AllowFreezingEnum
        None = 0
        Both = 3
    End Enum

    Public Enum AllowResizingEnum
        Both = 3
    End Enum

    Public Enum AllowSortingEnum
        None = 0
    End Enum

    Public Enum AutoSearchEnum
        None = 0
        FromTop = 1
        FromCursor = 2
    End Enum

    <Flags>
    Public Enum ClearFlags
        Style = 2
        All = 65535
    End Enum

    Public Enum ClipboardCopyModeEnum
        None = 0
        DataOnly = 1
        DataAndColumnHeaders = 2
        DataAndRowHeaders = 3
        DataAndAllHeaders = 4
    End Enum

    ' The program casts 7 to this type for "contains" (ucData.21 FilterRows).
    Public Enum ConditionOperator
        None = 0
        Equals = 1
        NotEquals = 2
        GreaterThan = 3
        GreaterThanOrEqualTo = 4
        LessThan = 5
        LessThanOrEqualTo = 6
        Contains = 7
        DoesNotContain = 8
        BeginsWith = 9
        EndsWith = 10
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum

    <Flags>
    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        VisibleOnly = 2
        SelectedRowsOnly = 4
        AsDisplayed = 8
        OpenXml = 16
        NoFreezing = 32
    End Enum

    Public Enum FileFormatEnum
        TextComma = 0
        TextTab = 1
        Excel = 2
        TextCustom = 3
    End Enum

    Public Enum ImageAlignEnum
        CenterCenter = 4
        CenterTop = 5
    End Enum

    Public Enum ShowSortPositionEnum
        None = 0
    End Enum

    ' The program only ever sets CType(4, ShowThemedHeadersEnum).
    Public Enum ShowThemedHeadersEnum
        Both = 4
    End Enum

    Public Enum SubtotalPositionEnum
        BelowData = 1
    End Enum

    Public Enum TextAlignEnum
        LeftCenter = 1
        GeneralTop = 12
    End Enum

    Public Enum VisualStyle
        Office2007Blue = 2
        Office2007Silver = 3
        Office2007Black = 4
    End Enum

End Namespace
