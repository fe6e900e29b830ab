Option Strict On
Option Explicit On

Imports System

Namespace A

    Partial Friend Class Resources


        Friend Shared ReadOnly Property MapCompareData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31059), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31088), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapDataKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31103), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapExcludeAllDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31126), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapIncludeAllDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31161), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapMatchAllDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31196), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapMatchAllMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31227), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapSetting() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31256), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MarkAll() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31277), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MarkBackgroundColor() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31292), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Match1and2() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31331), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchAll() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31352), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchAllDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31369), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchCase() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31394), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchWholeField() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31413), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchWholeWord() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31444), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxDataSourcesExceeded() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31473), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxDataSourcesExceededMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31518), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Metadata() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31569), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingCompareSpecMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31586), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31629), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingDataSource1SpecMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31652), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingDataSource2SpecMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31703), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31754), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Mode() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31777), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Move() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31786), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveDown() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31795), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveExpressionDown() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31812), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveExpressionUp() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31849), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveMapItems() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31882), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveToData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31907), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveToDataDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31928), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveToKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31957), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveToKeysDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(31978), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MoveUp() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32007), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MultiColumnSortDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32020), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MultiKeyDelimiter() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32059), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MultipleLines() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32094), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MultipleLinesFixed() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32121), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Navigation() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32158), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property New_() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32179), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32188), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewCompareDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32209), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewCompareItem() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32238), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewDataComparison() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32267), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewDataSource() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32302), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewDataSourceDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32329), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewDataTab() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32364), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewFolder() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32385), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewImport() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32404), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewImportDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32423), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewItem() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32450), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewProject() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32465), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewProject_b() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32486), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewRecord() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32511), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewSQLStatement() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32530), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewTemplate() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32561), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewTemplateDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32584), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewTransform() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32615), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NewTransformDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32640), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Next_() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32673), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NextSQLStatement() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32684), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NextStep() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32717), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32734), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCatalogName() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32739), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoChangesOrErrors() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(9055), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoColSelectedMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32766), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareColsSpecifiedMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32799), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareResults() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32850), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareResultsMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32883), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32922), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataConnection() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32935), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataSelected() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32968), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataSourcesToSaveMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(32997), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataToRefresh() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33042), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoErrorMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33073), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoExportData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33094), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoExportDataDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33119), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoExpressionsRenameMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33152), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoExpressionsStatus() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33197), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoFreezing() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33236), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoItemsToPaste() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33257), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoKeysSpecifiedMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33286), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoMatchesFound() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33323), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoMatchesFoundDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33352), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoPasteMapItemsMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33389), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoProfileSelected() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33426), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoProfilesRenameMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33461), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoProfilesSortMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33500), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoResults() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33535), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Normal() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33554), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRowSelectedMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33567), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSchemaName() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33600), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSQLStatement() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33625), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTableName() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33654), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTemplateSelected() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33677), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotReady() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33714), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoUpgradeAvailable() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33731), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoUpgradeAvailableMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33768), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Null() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33811), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Of_() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33820), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Off() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33827), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnDefaultPrinter() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33834), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OneNonkeySpecRequiredMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33867), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OneToMany() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(9144), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineHelp() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33916), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33937), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33946), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenCompareDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(33969), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenCompareResults() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34000), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenCompareResultsDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34037), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenDataComparison() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34082), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenDataExplorer() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34119), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenDataExplorerDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34152), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenDataSourceList() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34193), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenDataSourceListDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34230), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenImport() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34275), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenImportDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(34296), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
