Namespace Selvirix
''' <summary>
''' Constants that the compare wizard and its results view use unqualified.
''' </summary>
Friend Module [Global]

    ''' <summary>
    ''' Wraps each column name in the map check's name lists, so a name is found only as a whole.
    ''' </summary>
    Friend Const APP_DELIMITER As String = "|"

    Friend Const strSpace As String = " "
    Friend Const strParenClose As String = ")"
    Friend Const SMALLSEPARATOR As String = " "
    Friend Const SEPARATOR As String = " - "
    Friend Const CLOSEBRACKET As String = ")"

    ''' <summary>
    ''' The result tree's nodes, in the order PopulateCompareTree adds them. Each is a node's key
    ''' and its result category. CompareResults also names the data set table its node shows, the
    ''' comparison's Summary table. The keys of the nodes a chart bar selects are the ones
    ''' ChartClickSelect looks up.
    ''' </summary>
    Friend NotInheritable Class ENUM_CDU_NODES
        Friend Const Columns As String = "Columns"
        Friend Const CompareResults As String = "Summary"
        Friend Shared ReadOnly NotMatchedHeader As String = StringLookup.GetString(49024)
        Friend Shared ReadOnly NotMatched As String = StringLookup.GetString(43431)
        Friend Const Folder As String = "Folder"
        Friend Const Equal As String = "Equal"
        Friend Const Source1Only As String = "Tree.Results.Compare.Label.Source1Only"
        Friend Const Source2Only As String = "Tree.Results.Compare.Label.Source2Only"
        Friend Const Unequal As String = "Tree.Results.Compare.Label.Unequal"
        Friend Const Errors As String = "Tree.Results.Compare.Label.Error"
        Friend Shared ReadOnly ErrorsAll As String = StringLookup.GetString(48209)
        Friend Const BothDuplicateKeys As String = "BothDuplicateKeys"
        Friend Const BothMissingKeys As String = "BothMissingKeys"
        Friend Const Source1DuplicateKeys As String = "Source1DuplicateKeys"
        Friend Const Source1MissingKeys As String = "Source1MissingKeys"
        Friend Const Source1OneToMany As String = "Source1OneToMany"
        Friend Const Source2DuplicateKeys As String = "Source2DuplicateKeys"
        Friend Const Source2MissingKeys As String = "Source2MissingKeys"
        Friend Const Source2OneToMany As String = "Source2OneToMany"
        Friend Const Matched As String = "Matched"
        Friend Const NotCompared As String = "NotCompared"
        Friend Shared ReadOnly Source1OnlyTotal As String = StringLookup.GetString(49209)
        Friend Const Source1Total As String = "Tree.Results.Compare.Label.Source1Rows"
        Friend Const Source2Total As String = "Tree.Results.Compare.Label.Source2Rows"
    End Class

    ''' <summary>
    ''' Equal keys the counted equal-rows node that sits beside ENUM_CDU_NODES.Equal, so its text
    ''' differs from that one. Matched is the image key of the node that says the sources match.
    ''' </summary>
    Friend NotInheritable Class ENUM_GENERAL_NODES
        Friend Const Equal As String = "Tree.Results.Compare.Label.Equal"
        Friend Const Matched As String = "GeneralMatched"
    End Class

    ''' <summary>
    ''' Image numbers of the result tree's nodes in the tree view image list.
    ''' </summary>
    Friend Enum ENUM_GENERAL_IMAGE_NUMBER
        COLUMNS
        NODE
        GO
        FOLDER
        FOLDER_OPEN
        INSERT_NODE
        ERROR_IMAGE
        NOTCOMPARED
    End Enum

    ''' <summary>
    ''' Number formats. "N" uses the format's NumberDecimalDigits, which the tree sets to 0.
    ''' </summary>
    Friend NotInheritable Class ENUM_DT_NUMBER
        Friend Const COUNT_ABBREVIATE As String = "N"
    End Class

    ' The result categories OnResultNodeSelected shows, each the category of the tree node that
    ' PopulateCompareTree builds for it.
    Friend Const strSummary As String = ENUM_CDU_NODES.Columns
    Friend Const strTable1 As String = ENUM_CDU_NODES.CompareResults
    Friend Const strTable2 As String = ENUM_CDU_NODES.Equal
    Friend Const strGrain As String = ENUM_GENERAL_NODES.Equal
    Friend Const strCategories As String = ENUM_CDU_NODES.Source1Only
    Friend Const strRevenue As String = ENUM_CDU_NODES.Source2Only
    Friend Const strProduct As String = ENUM_CDU_NODES.Unequal
    Friend ReadOnly strPriceList As String = ENUM_CDU_NODES.ErrorsAll
    Friend Const strCustomer As String = ENUM_CDU_NODES.BothDuplicateKeys
    Friend Const strSalesRep As String = ENUM_CDU_NODES.BothMissingKeys
    Friend Const strVendor As String = ENUM_CDU_NODES.Source1DuplicateKeys
    Friend Const strOrderStatus As String = ENUM_CDU_NODES.Source1MissingKeys
    Friend Const strLocation As String = ENUM_CDU_NODES.Source1OneToMany
    Friend Const strItem As String = ENUM_CDU_NODES.Source2DuplicateKeys
    Friend Const strOrder As String = ENUM_CDU_NODES.Source2MissingKeys
    Friend Const strSalesTrans As String = ENUM_CDU_NODES.Source2OneToMany
    Friend Const strReceipts As String = ENUM_CDU_NODES.Source1Total
    Friend Const strAdjustments As String = ENUM_CDU_NODES.Source2Total
    Friend Const strRecon As String = ENUM_CDU_NODES.Folder

    ' Categories the key-column options treat apart: the group nodes, and a source's own table.
    Friend Const DATA_FILE_GROUP_KEY As String = ENUM_CDU_NODES.Folder
    Friend Const WAREHOUSE_GROUP_KEY As String = ENUM_CDU_NODES.CompareResults
    Friend Const DATA_FILE_KEYS_KEY As String = ENUM_CDU_NODES.Source1Total

End Module
End Namespace
