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
    Friend Const CATEGORY_COLUMNS As String = ENUM_CDU_NODES.Columns
    Friend Const CATEGORY_SUMMARY As String = ENUM_CDU_NODES.CompareResults
    Friend Const CATEGORY_EQUAL As String = ENUM_CDU_NODES.Equal
    Friend Const CATEGORY_EQUAL_COUNTED As String = ENUM_GENERAL_NODES.Equal
    Friend Const CATEGORY_SOURCE1_ONLY As String = ENUM_CDU_NODES.Source1Only
    Friend Const CATEGORY_SOURCE2_ONLY As String = ENUM_CDU_NODES.Source2Only
    Friend Const CATEGORY_UNEQUAL As String = ENUM_CDU_NODES.Unequal
    Friend ReadOnly CATEGORY_ERRORS_ALL As String = ENUM_CDU_NODES.ErrorsAll
    Friend Const CATEGORY_BOTH_DUPLICATE_KEYS As String = ENUM_CDU_NODES.BothDuplicateKeys
    Friend Const CATEGORY_BOTH_MISSING_KEYS As String = ENUM_CDU_NODES.BothMissingKeys
    Friend Const CATEGORY_SOURCE1_DUPLICATE_KEYS As String = ENUM_CDU_NODES.Source1DuplicateKeys
    Friend Const CATEGORY_SOURCE1_MISSING_KEYS As String = ENUM_CDU_NODES.Source1MissingKeys
    Friend Const CATEGORY_SOURCE1_ONE_TO_MANY As String = ENUM_CDU_NODES.Source1OneToMany
    Friend Const CATEGORY_SOURCE2_DUPLICATE_KEYS As String = ENUM_CDU_NODES.Source2DuplicateKeys
    Friend Const CATEGORY_SOURCE2_MISSING_KEYS As String = ENUM_CDU_NODES.Source2MissingKeys
    Friend Const CATEGORY_SOURCE2_ONE_TO_MANY As String = ENUM_CDU_NODES.Source2OneToMany
    Friend Const CATEGORY_SOURCE1_TOTAL As String = ENUM_CDU_NODES.Source1Total
    Friend Const CATEGORY_SOURCE2_TOTAL As String = ENUM_CDU_NODES.Source2Total
    Friend Const CATEGORY_FOLDER As String = ENUM_CDU_NODES.Folder

    ' Categories the key-column options treat apart: the group nodes, and a source's own table.
    Friend Const CATEGORY_FOLDER_GROUP As String = ENUM_CDU_NODES.Folder
    Friend Const CATEGORY_SUMMARY_GROUP As String = ENUM_CDU_NODES.CompareResults
    Friend Const CATEGORY_SOURCE1_TOTAL_KEYS As String = ENUM_CDU_NODES.Source1Total

End Module
End Namespace
