Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class Resources
        
        Friend Shared ReadOnly Property CompareOptions() As String
            Get
                Return ResourceManager.GetString("CompareOptions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareProgress() As String
            Get
                Return ResourceManager.GetString("CompareProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareResults() As String
            Get
                Return ResourceManager.GetString("CompareResults", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSettingsHaveErrors() As String
            Get
                Return ResourceManager.GetString("CompareSettingsHaveErrors", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSettingsHaveFollowingErrors() As String
            Get
                Return ResourceManager.GetString("CompareSettingsHaveFollowingErrors", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSettingsIncompleteMsg() As String
            Get
                Return ResourceManager.GetString("CompareSettingsIncompleteMsg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSettingsLoaded() As String
            Get
                Return ResourceManager.GetString("CompareSettingsLoaded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSettingsLoadedMsg() As String
            Get
                Return ResourceManager.GetString("CompareSettingsLoadedMsg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSetup() As String
            Get
                Return ResourceManager.GetString("CompareSetup", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareStartDesc() As String
            Get
                Return ResourceManager.GetString("CompareStartDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareStatus() As String
            Get
                Return ResourceManager.GetString("CompareStatus", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSteps() As String
            Get
                Return ResourceManager.GetString("CompareSteps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareSummary() As String
            Get
                Return ResourceManager.GetString("CompareSummary", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareTotalProgress() As String
            Get
                Return ResourceManager.GetString("CompareTotalProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareTwoDataSources() As String
            Get
                Return ResourceManager.GetString("CompareTwoDataSources", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompareTwoDataTransforms() As String
            Get
                Return ResourceManager.GetString("CompareTwoDataTransforms", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Connect() As String
            Get
                Return ResourceManager.GetString("Connect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnectionFailed() As String
            Get
                Return ResourceManager.GetString("ConnectionFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnectionString() As String
            Get
                Return ResourceManager.GetString("ConnectionString", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnectionSuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConvertEmptyToNull() As String
            Get
                Return ResourceManager.GetString("ConvertEmptyToNull", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Copycellvalue() As String
            Get
                Return ResourceManager.GetString("Copycellvalue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyData() As String
            Get
                Return ResourceManager.GetString("CopyData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyDataSource() As String
            Get
                Return ResourceManager.GetString("CopyDataSource", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyDataSourceDesc() As String
            Get
                Return ResourceManager.GetString("CopyDataSourceDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyDataSourceOne() As String
            Get
                Return ResourceManager.GetString("CopyDataSourceOne", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyDataSourceOneDesc() As String
            Get
                Return ResourceManager.GetString("CopyDataSourceOneDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyDataSourceTwo() As String
            Get
                Return ResourceManager.GetString("CopyDataSourceTwo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyDataSourceTwoDesc() As String
            Get
                Return ResourceManager.GetString("CopyDataSourceTwoDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyItem() As String
            Get
                Return ResourceManager.GetString("CopyItem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyMapItems() As String
            Get
                Return ResourceManager.GetString("CopyMapItems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyNonTableDataMsg() As String
            Get
                Return ResourceManager.GetString("CopyNonTableDataMsg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopySQLStatement() As String
            Get
                Return ResourceManager.GetString("CopySQLStatement", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyTreeData() As String
            Get
                Return ResourceManager.GetString("CopyTreeData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Count() As String
            Get
                Return ResourceManager.GetString("Count", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CreateNewItem() As String
            Get
                Return ResourceManager.GetString("CreateNewItem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Currentcolumn() As String
            Get
                Return ResourceManager.GetString("Currentcolumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CurrentStep() As String
            Get
                Return ResourceManager.GetString("CurrentStep", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Custom() As String
            Get
                Return ResourceManager.GetString("Custom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CustomCompare() As String
            Get
                Return ResourceManager.GetString("CustomCompare", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CustomizeDisplay() As String
            Get
                Return ResourceManager.GetString("CustomizeDisplay", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CustomZoom() As String
            Get
                Return ResourceManager.GetString("CustomZoom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Cut() As String
            Get
                Return ResourceManager.GetString("Cut", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Data() As String
            Get
                Return ResourceManager.GetString("Data", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataAndAllHeaders() As String
            Get
                Return ResourceManager.GetString("DataAndAllHeaders", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataAndColumnHeaders() As String
            Get
                Return ResourceManager.GetString("DataAndColumnHeaders", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataAndRowHeaders() As String
            Get
                Return ResourceManager.GetString("DataAndRowHeaders", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database() As String
            Get
                Return ResourceManager.GetString("Database", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataExplorer() As String
            Get
                Return ResourceManager.GetString("DataExplorer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataKey() As String
            Get
                Return ResourceManager.GetString("DataKey", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataLoading() As String
            Get
                Return ResourceManager.GetString("DataLoading", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataLoadingPleaseWait() As String
            Get
                Return ResourceManager.GetString("DataLoadingPleaseWait", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataNavigator() As String
            Get
                Return ResourceManager.GetString("DataNavigator", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataNotAvailableToCompareMsg() As String
            Get
                Return ResourceManager.GetString("DataNotAvailableToCompareMsg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataNotReady() As String
            Get
                Return ResourceManager.GetString("DataNotReady", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataNotReadyDesc() As String
            Get
                Return ResourceManager.GetString("DataNotReadyDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataOnly() As String
            Get
                Return ResourceManager.GetString("DataOnly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataOptions() As String
            Get
                Return ResourceManager.GetString("DataOptions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataProvider() As String
            Get
                Return ResourceManager.GetString("DataProvider", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataReady() As String
            Get
                Return ResourceManager.GetString("DataReady", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataReadyDesc() As String
            Get
                Return ResourceManager.GetString("DataReadyDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DatasetName() As String
            Get
                Return ResourceManager.GetString("DatasetName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSource() As String
            Get
                Return ResourceManager.GetString("DataSource", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSource_hdng() As String
            Get
                Return ResourceManager.GetString("DataSource_hdng", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSource1() As String
            Get
                Return ResourceManager.GetString("DataSource1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSource2() As String
            Get
                Return ResourceManager.GetString("DataSource2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceConnected() As String
            Get
                Return ResourceManager.GetString("DataSourceConnected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceDesc() As String
            Get
                Return ResourceManager.GetString("DataSourceDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceError() As String
            Get
                Return ResourceManager.GetString("DataSourceError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceErrorDesc() As String
            Get
                Return ResourceManager.GetString("DataSourceErrorDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceList() As String
            Get
                Return ResourceManager.GetString("DataSourceList", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceNotValid() As String
            Get
                Return ResourceManager.GetString("DataSourceNotValid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSources() As String
            Get
                Return ResourceManager.GetString("DataSources", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourcesDesc() As String
            Get
                Return ResourceManager.GetString("DataSourcesDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceSettings() As String
            Get
                Return ResourceManager.GetString("DataSourceSettings", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourcesMatch() As String
            Get
                Return ResourceManager.GetString("DataSourcesMatch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourcesMatchForCritera() As String
            Get
                Return ResourceManager.GetString("DataSourcesMatchForCritera", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceType() As String
            Get
                Return ResourceManager.GetString("DataSourceType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceType_hdng() As String
            Get
                Return ResourceManager.GetString("DataSourceType_hdng", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataSourceTypeCaps() As String
            Get
                Return ResourceManager.GetString("DataSourceTypeCaps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataStatusBar() As String
            Get
                Return ResourceManager.GetString("DataStatusBar", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DatesOnly() As String
            Get
                Return ResourceManager.GetString("DatesOnly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DatesOnlyDesc() As String
            Get
                Return ResourceManager.GetString("DatesOnlyDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DateTimePrecision() As String
            Get
                Return ResourceManager.GetString("DateTimePrecision", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAll() As String
            Get
                Return ResourceManager.GetString("DeleteAll", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllCompareItemDesc() As String
            Get
                Return ResourceManager.GetString("DeleteAllCompareItemDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllCompareItems() As String
            Get
                Return ResourceManager.GetString("DeleteAllCompareItems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllDataSourceExpressions() As String
            Get
                Return ResourceManager.GetString("DeleteAllDataSourceExpressions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllDataSources() As String
            Get
                Return ResourceManager.GetString("DeleteAllDataSources", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllDataSourcesDesc() As String
            Get
                Return ResourceManager.GetString("DeleteAllDataSourcesDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllExpressions() As String
            Get
                Return ResourceManager.GetString("DeleteAllExpressions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllMapItems() As String
            Get
                Return ResourceManager.GetString("DeleteAllMapItems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllMapItemsDesc() As String
            Get
                Return ResourceManager.GetString("DeleteAllMapItemsDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllProfiles() As String
            Get
                Return ResourceManager.GetString("DeleteAllProfiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllUnassigned() As String
            Get
                Return ResourceManager.GetString("DeleteAllUnassigned", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllUnassignedDesc() As String
            Get
                Return ResourceManager.GetString("DeleteAllUnassignedDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteAllUnassignedMsg() As String
            Get
                Return ResourceManager.GetString("DeleteAllUnassignedMsg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteCompareItems() As String
            Get
                Return ResourceManager.GetString("DeleteCompareItems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteDataSource() As String
            Get
                Return ResourceManager.GetString("DeleteDataSource", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteDataSourceDesc() As String
            Get
                Return ResourceManager.GetString("DeleteDataSourceDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteExpression() As String
            Get
                Return ResourceManager.GetString("DeleteExpression", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFolder() As String
            Get
                Return ResourceManager.GetString("DeleteFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteFolderDesc() As String
            Get
                Return ResourceManager.GetString("DeleteFolderDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteItem() As String
            Get
                Return ResourceManager.GetString("DeleteItem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteMapItems() As String
            Get
                Return ResourceManager.GetString("DeleteMapItems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteProfile() As String
            Get
                Return ResourceManager.GetString("DeleteProfile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteRecord() As String
            Get
                Return ResourceManager.GetString("DeleteRecord", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteSelectedCompareItem() As String
            Get
                Return ResourceManager.GetString("DeleteSelectedCompareItem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteSelectedCompareItemDesc() As String
            Get
                Return ResourceManager.GetString("DeleteSelectedCompareItemDesc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteSelectedMapItems() As String
            Get
                Return ResourceManager.GetString("DeleteSelectedMapItems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteSQLCommand() As String
            Get
                Return ResourceManager.GetString("DeleteSQLCommand", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteUnassignedIn1() As String
            Get
                Return ResourceManager.GetString("DeleteUnassignedIn1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteUnassignedIn1Desc() As String
            Get
                Return ResourceManager.GetString("DeleteUnassignedIn1Desc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteUnassignedIn1Msg() As String
            Get
                Return ResourceManager.GetString("DeleteUnassignedIn1Msg", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
