Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Partial Friend Class Resources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TALBETOR.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _Error() As String
            Get
                Return ResourceManager.GetString("Error", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActionError() As String
            Get
                Return ResourceManager.GetString("ActionError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BlankCompareData() As String
            Get
                Return ResourceManager.GetString("BlankCompareData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BlankDataKeys() As String
            Get
                Return ResourceManager.GetString("BlankDataKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotOpenFile() As String
            Get
                Return ResourceManager.GetString("CannotOpenFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemsError() As String
            Get
                Return ResourceManager.GetString("CompareItemsError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemUnassigned1() As String
            Get
                Return ResourceManager.GetString("CompareItemUnassigned1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemUnassigned2() As String
            Get
                Return ResourceManager.GetString("CompareItemUnassigned2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemUnassignedAll() As String
            Get
                Return ResourceManager.GetString("CompareItemUnassignedAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareMapError() As String
            Get
                Return ResourceManager.GetString("CompareMapError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConfirmPassword() As String
            Get
                Return ResourceManager.GetString("ConfirmPassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DataSourceDisplay() As String
            Get
                Return ResourceManager.GetString("DataSourceDisplay", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DataSourceFailed() As String
            Get
                Return ResourceManager.GetString("DataSourceFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterConnectionString() As String
            Get
                Return ResourceManager.GetString("EnterConnectionString", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterDatabase() As String
            Get
                Return ResourceManager.GetString("EnterDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterDataSourceDisplayName() As String
            Get
                Return ResourceManager.GetString("EnterDataSourceDisplayName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterFilename() As String
            Get
                Return ResourceManager.GetString("EnterFilename", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterPassword() As String
            Get
                Return ResourceManager.GetString("EnterPassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterPortNumber() As String
            Get
                Return ResourceManager.GetString("EnterPortNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterServer() As String
            Get
                Return ResourceManager.GetString("EnterServer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterUsername() As String
            Get
                Return ResourceManager.GetString("EnterUsername", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAboutForm() As String
            Get
                Return ResourceManager.GetString("ErrorAboutForm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAddExpression() As String
            Get
                Return ResourceManager.GetString("ErrorAddExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAddProfile() As String
            Get
                Return ResourceManager.GetString("ErrorAddProfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAfterRowColChange() As String
            Get
                Return ResourceManager.GetString("ErrorAfterRowColChange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAppClosing() As String
            Get
                Return ResourceManager.GetString("ErrorAppClosing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAppLoading() As String
            Get
                Return ResourceManager.GetString("ErrorAppLoading", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCancelCompareData() As String
            Get
                Return ResourceManager.GetString("ErrorCancelCompareData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorChangeExpressionSpec() As String
            Get
                Return ResourceManager.GetString("ErrorChangeExpressionSpec", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorChangeExpressionType() As String
            Get
                Return ResourceManager.GetString("ErrorChangeExpressionType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorChangeMarkColor() As String
            Get
                Return ResourceManager.GetString("ErrorChangeMarkColor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorChangeOption() As String
            Get
                Return ResourceManager.GetString("ErrorChangeOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorChangingTabs() As String
            Get
                Return ResourceManager.GetString("ErrorChangingTabs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorClearDataSource() As String
            Get
                Return ResourceManager.GetString("ErrorClearDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorClearingCompare() As String
            Get
                Return ResourceManager.GetString("ErrorClearingCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorClearMarkSearchResults() As String
            Get
                Return ResourceManager.GetString("ErrorClearMarkSearchResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorClearSQLList() As String
            Get
                Return ResourceManager.GetString("ErrorClearSQLList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorColVisiblity() As String
            Get
                Return ResourceManager.GetString("ErrorColVisiblity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCompareData() As String
            Get
                Return ResourceManager.GetString("ErrorCompareData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCompareStepNext() As String
            Get
                Return ResourceManager.GetString("ErrorCompareStepNext", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCompareStepPrevious() As String
            Get
                Return ResourceManager.GetString("ErrorCompareStepPrevious", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCompletingData() As String
            Get
                Return ResourceManager.GetString("ErrorCompletingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorConnectDataSource() As String
            Get
                Return ResourceManager.GetString("ErrorConnectDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCopyData() As String
            Get
                Return ResourceManager.GetString("ErrorCopyData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCopySQL() As String
            Get
                Return ResourceManager.GetString("ErrorCopySQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDataAction() As String
            Get
                Return ResourceManager.GetString("ErrorDataAction", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDataSourceSettings() As String
            Get
                Return ResourceManager.GetString("ErrorDataSourceSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteAllDSExpressions() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteAllDSExpressions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteAllExpressions() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteAllExpressions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteAllProfiles() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteAllProfiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteAllRows() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteAllRows", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteExpression() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteProfile() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteProfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteRows() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteRows", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDeleteSQLCommand() As String
            Get
                Return ResourceManager.GetString("ErrorDeleteSQLCommand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDisplayNameOption() As String
            Get
                Return ResourceManager.GetString("ErrorDisplayNameOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDuringMapValidation() As String
            Get
                Return ResourceManager.GetString("ErrorDuringMapValidation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDuringStepValidation() As String
            Get
                Return ResourceManager.GetString("ErrorDuringStepValidation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorEditingDataSourceList() As String
            Get
                Return ResourceManager.GetString("ErrorEditingDataSourceList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorEmailSupport() As String
            Get
                Return ResourceManager.GetString("ErrorEmailSupport", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorEnteringLicense() As String
            Get
                Return ResourceManager.GetString("ErrorEnteringLicense", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExcludingAll() As String
            Get
                Return ResourceManager.GetString("ErrorExcludingAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExecuteSQL() As String
            Get
                Return ResourceManager.GetString("ErrorExecuteSQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExecuteWhenEnterPressed() As String
            Get
                Return ResourceManager.GetString("ErrorExecuteWhenEnterPressed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExportExcel() As String
            Get
                Return ResourceManager.GetString("ErrorExportExcel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExportingData() As String
            Get
                Return ResourceManager.GetString("ErrorExportingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExportMode() As String
            Get
                Return ResourceManager.GetString("ErrorExportMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExportOpenXML() As String
            Get
                Return ResourceManager.GetString("ErrorExportOpenXML", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExportText() As String
            Get
                Return ResourceManager.GetString("ErrorExportText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExportXML() As String
            Get
                Return ResourceManager.GetString("ErrorExportXML", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorExpressionMenu() As String
            Get
                Return ResourceManager.GetString("ErrorExpressionMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorFilterData() As String
            Get
                Return ResourceManager.GetString("ErrorFilterData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGetDataSourceFile() As String
            Get
                Return ResourceManager.GetString("ErrorGetDataSourceFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGetSQLServerDatabaseList() As String
            Get
                Return ResourceManager.GetString("ErrorGetSQLServerDatabaseList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGetSQLServerList() As String
            Get
                Return ResourceManager.GetString("ErrorGetSQLServerList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGettingData() As String
            Get
                Return ResourceManager.GetString("ErrorGettingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorHideAllCols() As String
            Get
                Return ResourceManager.GetString("ErrorHideAllCols", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorHideNullValues() As String
            Get
                Return ResourceManager.GetString("ErrorHideNullValues", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorHideSQLEditor() As String
            Get
                Return ResourceManager.GetString("ErrorHideSQLEditor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorIncludingAll() As String
            Get
                Return ResourceManager.GetString("ErrorIncludingAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLatestVersionInfo() As String
            Get
                Return ResourceManager.GetString("ErrorLatestVersionInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadCompareOptions() As String
            Get
                Return ResourceManager.GetString("ErrorLoadCompareOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadDataSourceControl() As String
            Get
                Return ResourceManager.GetString("ErrorLoadDataSourceControl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadDBFileList() As String
            Get
                Return ResourceManager.GetString("ErrorLoadDBFileList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingCompareOptions() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingCompareOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingConnectionTemplates() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingConnectionTemplates", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingData() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingDataSource1() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingDataSource1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingDataSource2() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingDataSource2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingRecentCompares() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingRecentCompares", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadingRecentDataSources() As String
            Get
                Return ResourceManager.GetString("ErrorLoadingRecentDataSources", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadOracleDBList() As String
            Get
                Return ResourceManager.GetString("ErrorLoadOracleDBList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLoadProfiles() As String
            Get
                Return ResourceManager.GetString("ErrorLoadProfiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMapAllFrom1() As String
            Get
                Return ResourceManager.GetString("ErrorMapAllFrom1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMapAllFrom2() As String
            Get
                Return ResourceManager.GetString("ErrorMapAllFrom2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMarkSearchResults() As String
            Get
                Return ResourceManager.GetString("ErrorMarkSearchResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMatchAll() As String
            Get
                Return ResourceManager.GetString("ErrorMatchAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMoveExpression() As String
            Get
                Return ResourceManager.GetString("ErrorMoveExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMovingToNextStep() As String
            Get
                Return ResourceManager.GetString("ErrorMovingToNextStep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNewCompare() As String
            Get
                Return ResourceManager.GetString("ErrorNewCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNewDataSource() As String
            Get
                Return ResourceManager.GetString("ErrorNewDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNewSQL() As String
            Get
                Return ResourceManager.GetString("ErrorNewSQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNextSQL() As String
            Get
                Return ResourceManager.GetString("ErrorNextSQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningCompare() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningDataExplorer() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningDataExplorer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningDataSourceList() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningDataSourceList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningLastError() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningLastError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningOnlineHelp() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningOnlineHelp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningOptions() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningPurchaseWebsite() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningPurchaseWebsite", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningSavedCompare() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningSavedCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningSavedDataSources() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningSavedDataSources", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningUsersGuide() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningUsersGuide", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningWebsite() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningWebsite", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorPasteSQL() As String
            Get
                Return ResourceManager.GetString("ErrorPasteSQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorPreviousSQL() As String
            Get
                Return ResourceManager.GetString("ErrorPreviousSQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorProgressChanged() As String
            Get
                Return ResourceManager.GetString("ErrorProgressChanged", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorPropValveChanged() As String
            Get
                Return ResourceManager.GetString("ErrorPropValveChanged", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRecentListLink() As String
            Get
                Return ResourceManager.GetString("ErrorRecentListLink", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRefreshHiddenCols() As String
            Get
                Return ResourceManager.GetString("ErrorRefreshHiddenCols", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRefreshingData() As String
            Get
                Return ResourceManager.GetString("ErrorRefreshingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRefreshingDataSource() As String
            Get
                Return ResourceManager.GetString("ErrorRefreshingDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRefreshRibbon() As String
            Get
                Return ResourceManager.GetString("ErrorRefreshRibbon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRemoveBlanks() As String
            Get
                Return ResourceManager.GetString("ErrorRemoveBlanks", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRenameExpression() As String
            Get
                Return ResourceManager.GetString("ErrorRenameExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRenameProfile() As String
            Get
                Return ResourceManager.GetString("ErrorRenameProfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorResetAllOptions() As String
            Get
                Return ResourceManager.GetString("ErrorResetAllOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorResetData() As String
            Get
                Return ResourceManager.GetString("ErrorResetData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorResetOption() As String
            Get
                Return ResourceManager.GetString("ErrorResetOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRestoreLayout() As String
            Get
                Return ResourceManager.GetString("ErrorRestoreLayout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRowNumChanged() As String
            Get
                Return ResourceManager.GetString("ErrorRowNumChanged", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSaveAsCompare() As String
            Get
                Return ResourceManager.GetString("ErrorSaveAsCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSaveDataSettingsChanges() As String
            Get
                Return ResourceManager.GetString("ErrorSaveDataSettingsChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSavingCompare() As String
            Get
                Return ResourceManager.GetString("ErrorSavingCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSavingDataSource1() As String
            Get
                Return ResourceManager.GetString("ErrorSavingDataSource1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSavingDataSource2() As String
            Get
                Return ResourceManager.GetString("ErrorSavingDataSource2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSavingDataSourceList() As String
            Get
                Return ResourceManager.GetString("ErrorSavingDataSourceList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSearchFindNext() As String
            Get
                Return ResourceManager.GetString("ErrorSearchFindNext", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectCompareDirection() As String
            Get
                Return ResourceManager.GetString("ErrorSelectCompareDirection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectCompareResults() As String
            Get
                Return ResourceManager.GetString("ErrorSelectCompareResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectCompareStep() As String
            Get
                Return ResourceManager.GetString("ErrorSelectCompareStep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectDifferentDataSource() As String
            Get
                Return ResourceManager.GetString("ErrorSelectDifferentDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectedColChanged() As String
            Get
                Return ResourceManager.GetString("ErrorSelectedColChanged", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectedSidebarItem() As String
            Get
                Return ResourceManager.GetString("ErrorSelectedSidebarItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectExpression() As String
            Get
                Return ResourceManager.GetString("ErrorSelectExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectingCompareOptions() As String
            Get
                Return ResourceManager.GetString("ErrorSelectingCompareOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectingDataExplorerOptions() As String
            Get
                Return ResourceManager.GetString("ErrorSelectingDataExplorerOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectingGeneralOptions() As String
            Get
                Return ResourceManager.GetString("ErrorSelectingGeneralOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSelectProfile() As String
            Get
                Return ResourceManager.GetString("ErrorSelectProfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetAutoSearchDelayTime() As String
            Get
                Return ResourceManager.GetString("ErrorSetAutoSearchDelayTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetAutoSearchMode() As String
            Get
                Return ResourceManager.GetString("ErrorSetAutoSearchMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetDataSourceName() As String
            Get
                Return ResourceManager.GetString("ErrorSetDataSourceName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetExpression() As String
            Get
                Return ResourceManager.GetString("ErrorSetExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetHideNullValues() As String
            Get
                Return ResourceManager.GetString("ErrorSetHideNullValues", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetRowDataWordWrap() As String
            Get
                Return ResourceManager.GetString("ErrorSetRowDataWordWrap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetSelectedProfileImage() As String
            Get
                Return ResourceManager.GetString("ErrorSetSelectedProfileImage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSettingClipboardCopyMode() As String
            Get
                Return ResourceManager.GetString("ErrorSettingClipboardCopyMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSettingControlContent() As String
            Get
                Return ResourceManager.GetString("ErrorSettingControlContent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSettingDisplayControls() As String
            Get
                Return ResourceManager.GetString("ErrorSettingDisplayControls", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSettingRowDataWordWrap() As String
            Get
                Return ResourceManager.GetString("ErrorSettingRowDataWordWrap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSettingShowRowNumber() As String
            Get
                Return ResourceManager.GetString("ErrorSettingShowRowNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSettingTableWordWrap() As String
            Get
                Return ResourceManager.GetString("ErrorSettingTableWordWrap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSetZoomCell() As String
            Get
                Return ResourceManager.GetString("ErrorSetZoomCell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSortProfiles() As String
            Get
                Return ResourceManager.GetString("ErrorSortProfiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorSQLKeyDown() As String
            Get
                Return ResourceManager.GetString("ErrorSQLKeyDown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorTestConnection() As String
            Get
                Return ResourceManager.GetString("ErrorTestConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUnhideAllCols() As String
            Get
                Return ResourceManager.GetString("ErrorUnhideAllCols", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUpdateDataSourceSettings() As String
            Get
                Return ResourceManager.GetString("ErrorUpdateDataSourceSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUpdatingDataSettings() As String
            Get
                Return ResourceManager.GetString("ErrorUpdatingDataSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUpdatingDataSource() As String
            Get
                Return ResourceManager.GetString("ErrorUpdatingDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUpdatingRecentComparesList() As String
            Get
                Return ResourceManager.GetString("ErrorUpdatingRecentComparesList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUpdatingRecentDataSourcesList() As String
            Get
                Return ResourceManager.GetString("ErrorUpdatingRecentDataSourcesList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorUpdatingStatusBar() As String
            Get
                Return ResourceManager.GetString("ErrorUpdatingStatusBar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorValidateCompareStep() As String
            Get
                Return ResourceManager.GetString("ErrorValidateCompareStep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorValidateExpression() As String
            Get
                Return ResourceManager.GetString("ErrorValidateExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorViewCompareStatus() As String
            Get
                Return ResourceManager.GetString("ErrorViewCompareStatus", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorZoomingCell() As String
            Get
                Return ResourceManager.GetString("ErrorZoomingCell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileDoesNotExist() As String
            Get
                Return ResourceManager.GetString("FileDoesNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LoadDataSourceError() As String
            Get
                Return ResourceManager.GetString("LoadDataSourceError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareData() As String
            Get
                Return ResourceManager.GetString("NoCompareData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareMapSettings() As String
            Get
                Return ResourceManager.GetString("NoCompareMapSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataKeys() As String
            Get
                Return ResourceManager.GetString("NoDataKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenFileFailed() As String
            Get
                Return ResourceManager.GetString("OpenFileFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasswordsDoNotMatch() As String
            Get
                Return ResourceManager.GetString("PasswordsDoNotMatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PortNumberMustBeNumeric() As String
            Get
                Return ResourceManager.GetString("PortNumberMustBeNumeric", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SeeAppErrLog() As String
            Get
                Return ResourceManager.GetString("SeeAppErrLog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SeeAppStartupErrFile() As String
            Get
                Return ResourceManager.GetString("SeeAppStartupErrFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SeeLastError() As String
            Get
                Return ResourceManager.GetString("SeeLastError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SQLServerDatabaseListError() As String
            Get
                Return ResourceManager.GetString("SQLServerDatabaseListError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SQLServerListError() As String
            Get
                Return ResourceManager.GetString("SQLServerListError", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
