' Declares serializable enumerations for license, item, tab-section, focus and character-set
' states; four of the five start at 0 and use -1 for Unknown.
Namespace Selvirix
#Region "Enumerations"
    ''' <summary>
    ''' Enum for licensing status
    ''' </summary>
    <Serializable()> _
    Public Enum LicenseStateEnum
        Evaluation = 0
        ''' <summary>
        ''' Unnumbered members count up from the previous value: License 1, Expired 2, UserExit 3.
        ''' </summary>
        License
        Expired
        UserExit
        Unknown = -1
    End Enum

    <Serializable()> _
    Public Enum ItemStateEnum
        ''' <summary>
        ''' Brackets let New and Error, both Visual Basic keywords, serve as member names.
        ''' </summary>
        [New] = 0
        NewChanged
        NewError
        Opened
        OpenedChanged
        OpenedError
        Saved
        Changed
        [Error]
        Unknown = -1
    End Enum

    ''' <summary>
    ''' Name for each section of the outer tab control.
    ''' </summary>
    <Serializable()> _
    Public Enum ActiveItemEnum
        DataSources = 0
        Home
        DataExplorer
        CompareObjects
        MapData
        Import
        Transform
        Template
        Compare
        TransformStart
        Unknown = -1
    End Enum

    <Serializable()> _
    Public Enum DataFocusControlEnum
        Data = 0
        RowData
        Tree
        Unknown = -1
    End Enum

#Region "RowFeature Enumerations "
    <Serializable()> _
    Public Enum SetCharacterEnum
        ''' <summary>
        ''' Starting at 1 leaves the default value 0 without a named member.
        ''' </summary>
        Alpha = 1
        AlphaNumeric
        Numeric
    End Enum

    'RowFeatures
#End Region


#End Region
End Namespace
