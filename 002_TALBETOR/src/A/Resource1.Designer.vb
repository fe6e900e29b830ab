Option Strict On
Option Explicit On

Imports System

Namespace A

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
    Partial Friend Class Resource1

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("My.Resources.Resource1", GetType(Resource1).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _Default() As String
            Get
                Return ResourceManager.GetString("_Default", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property About() As String
            Get
                Return ResourceManager.GetString("About", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property About_b() As String
            Get
                Return ResourceManager.GetString("About_b", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AboutLicense() As String
            Get
                Return ResourceManager.GetString("AboutLicense", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddAllFromDataSource1() As String
            Get
                Return ResourceManager.GetString("AddAllFromDataSource1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddAllFromDataSource1Desc() As String
            Get
                Return ResourceManager.GetString("AddAllFromDataSource1Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddAllFromDataSource2() As String
            Get
                Return ResourceManager.GetString("AddAllFromDataSource2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddAllFromDataSource2Desc() As String
            Get
                Return ResourceManager.GetString("AddAllFromDataSource2Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddCompareItem() As String
            Get
                Return ResourceManager.GetString("AddCompareItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddCompareItems() As String
            Get
                Return ResourceManager.GetString("AddCompareItems", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddDataSource() As String
            Get
                Return ResourceManager.GetString("AddDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddDataSourceDesc() As String
            Get
                Return ResourceManager.GetString("AddDataSourceDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddExpression() As String
            Get
                Return ResourceManager.GetString("AddExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddProfile() As String
            Get
                Return ResourceManager.GetString("AddProfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdobeReaderIsRequired() As String
            Get
                Return ResourceManager.GetString("AdobeReaderIsRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Advance() As String
            Get
                Return ResourceManager.GetString("Advance", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aggregates() As String
            Get
                Return ResourceManager.GetString("Aggregates", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Allcolumns() As String
            Get
                Return ResourceManager.GetString("Allcolumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllCompareData() As String
            Get
                Return ResourceManager.GetString("AllCompareData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllData() As String
            Get
                Return ResourceManager.GetString("AllData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllErrors() As String
            Get
                Return ResourceManager.GetString("AllErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllFrom1() As String
            Get
                Return ResourceManager.GetString("AllFrom1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllFrom1Desc() As String
            Get
                Return ResourceManager.GetString("AllFrom1Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllFrom2() As String
            Get
                Return ResourceManager.GetString("AllFrom2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllFrom2Desc() As String
            Get
                Return ResourceManager.GetString("AllFrom2Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllowMissingKeys() As String
            Get
                Return ResourceManager.GetString("AllowMissingKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllRightsReserved() As String
            Get
                Return ResourceManager.GetString("AllRightsReserved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllSource1() As String
            Get
                Return ResourceManager.GetString("AllSource1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllSource2() As String
            Get
                Return ResourceManager.GetString("AllSource2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property and_LOWER() As String
            Get
                Return ResourceManager.GetString("and_LOWER", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureClearSQLCommands() As String
            Get
                Return ResourceManager.GetString("AreYouSureClearSQLCommands", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureDeleteAllDataSourceExpressions() As String
            Get
                Return ResourceManager.GetString("AreYouSureDeleteAllDataSourceExpressions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureDeleteAllExpressions() As String
            Get
                Return ResourceManager.GetString("AreYouSureDeleteAllExpressions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureDeleteAllProfiles() As String
            Get
                Return ResourceManager.GetString("AreYouSureDeleteAllProfiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureDeleteSQLCommand() As String
            Get
                Return ResourceManager.GetString("AreYouSureDeleteSQLCommand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureRemoveAllLayouts() As String
            Get
                Return ResourceManager.GetString("AreYouSureRemoveAllLayouts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureRemoveDataSource() As String
            Get
                Return ResourceManager.GetString("AreYouSureRemoveDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSureRemoveTableLayout() As String
            Get
                Return ResourceManager.GetString("AreYouSureRemoveTableLayout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Auto_() As String
            Get
                Return ResourceManager.GetString("Auto_", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoExpand() As String
            Get
                Return ResourceManager.GetString("AutoExpand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoFindInfo1() As String
            Get
                Return ResourceManager.GetString("AutoFindInfo1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoFindInfo2() As String
            Get
                Return ResourceManager.GetString("AutoFindInfo2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoFindInfo3() As String
            Get
                Return ResourceManager.GetString("AutoFindInfo3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Autofindmode() As String
            Get
                Return ResourceManager.GetString("Autofindmode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutomaticallyExpandColumns() As String
            Get
                Return ResourceManager.GetString("AutomaticallyExpandColumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoSizeColumns() As String
            Get
                Return ResourceManager.GetString("AutoSizeColumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoSizeColumnsDesc() As String
            Get
                Return ResourceManager.GetString("AutoSizeColumnsDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoSizeColumnsOnLoad() As String
            Get
                Return ResourceManager.GetString("AutoSizeColumnsOnLoad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoSizeRows() As String
            Get
                Return ResourceManager.GetString("AutoSizeRows", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoSizeRowsDesc() As String
            Get
                Return ResourceManager.GetString("AutoSizeRowsDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BothDuplicateKeys() As String
            Get
                Return ResourceManager.GetString("BothDuplicateKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BothMissingKeys() As String
            Get
                Return ResourceManager.GetString("BothMissingKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Browse() As String
            Get
                Return ResourceManager.GetString("Browse", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BuildConnection() As String
            Get
                Return ResourceManager.GetString("BuildConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BuildRule() As String
            Get
                Return ResourceManager.GetString("BuildRule", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CancelChanges() As String
            Get
                Return ResourceManager.GetString("CancelChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CancelCompare() As String
            Get
                Return ResourceManager.GetString("CancelCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CancelMapChangesDesc() As String
            Get
                Return ResourceManager.GetString("CancelMapChangesDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotAddCompareItemAtLocation() As String
            Get
                Return ResourceManager.GetString("CannotAddCompareItemAtLocation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotAddDataSourceAtLocation() As String
            Get
                Return ResourceManager.GetString("CannotAddDataSourceAtLocation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotAddFolderAtLocation() As String
            Get
                Return ResourceManager.GetString("CannotAddFolderAtLocation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotDeleteSelectedItem() As String
            Get
                Return ResourceManager.GetString("CannotDeleteSelectedItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotDisableExpression() As String
            Get
                Return ResourceManager.GetString("CannotDisableExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotEditSelectedItem() As String
            Get
                Return ResourceManager.GetString("CannotEditSelectedItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotRefreshSelectedItem() As String
            Get
                Return ResourceManager.GetString("CannotRefreshSelectedItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotRenameActiveExpression() As String
            Get
                Return ResourceManager.GetString("CannotRenameActiveExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CharacterEncoding() As String
            Get
                Return ResourceManager.GetString("CharacterEncoding", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckForUpgrade() As String
            Get
                Return ResourceManager.GetString("CheckForUpgrade", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckForUpgradeDesc() As String
            Get
                Return ResourceManager.GetString("CheckForUpgradeDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Clear() As String
            Get
                Return ResourceManager.GetString("Clear", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearDataSourceListMsg() As String
            Get
                Return ResourceManager.GetString("ClearDataSourceListMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearDataSourceSettings() As String
            Get
                Return ResourceManager.GetString("ClearDataSourceSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearExpression() As String
            Get
                Return ResourceManager.GetString("ClearExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearFilterMarks() As String
            Get
                Return ResourceManager.GetString("ClearFilterMarks", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearMarks() As String
            Get
                Return ResourceManager.GetString("ClearMarks", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearSQLCommands() As String
            Get
                Return ResourceManager.GetString("ClearSQLCommands", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClickLoadDataButton() As String
            Get
                Return ResourceManager.GetString("ClickLoadDataButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClickToChangeDataSource() As String
            Get
                Return ResourceManager.GetString("ClickToChangeDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClickToCreateNewCompare() As String
            Get
                Return ResourceManager.GetString("ClickToCreateNewCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClickToCreateNewDataSource() As String
            Get
                Return ResourceManager.GetString("ClickToCreateNewDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Clipboard() As String
            Get
                Return ResourceManager.GetString("Clipboard", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Col() As String
            Get
                Return ResourceManager.GetString("Col", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ColumnFormats() As String
            Get
                Return ResourceManager.GetString("ColumnFormats", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ColumnMetadata() As String
            Get
                Return ResourceManager.GetString("ColumnMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ColumnName() As String
            Get
                Return ResourceManager.GetString("ColumnName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Columns() As String
            Get
                Return ResourceManager.GetString("Columns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Comma() As String
            Get
                Return ResourceManager.GetString("Comma", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CommandExecutedSuccessfully() As String
            Get
                Return ResourceManager.GetString("CommandExecutedSuccessfully", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Compare() As String
            Get
                Return ResourceManager.GetString("Compare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Compare1To2() As String
            Get
                Return ResourceManager.GetString("Compare1To2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Compare2To1() As String
            Get
                Return ResourceManager.GetString("Compare2To1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareComplete() As String
            Get
                Return ResourceManager.GetString("CompareComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareCompleteMsg() As String
            Get
                Return ResourceManager.GetString("CompareCompleteMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareData() As String
            Get
                Return ResourceManager.GetString("CompareData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareDataSources() As String
            Get
                Return ResourceManager.GetString("CompareDataSources", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareErrors() As String
            Get
                Return ResourceManager.GetString("CompareErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareErrorsMsg() As String
            Get
                Return ResourceManager.GetString("CompareErrorsMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareInProgress() As String
            Get
                Return ResourceManager.GetString("CompareInProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareInProgressMsg() As String
            Get
                Return ResourceManager.GetString("CompareInProgressMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItem() As String
            Get
                Return ResourceManager.GetString("CompareItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItem1() As String
            Get
                Return ResourceManager.GetString("CompareItem1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItem2() As String
            Get
                Return ResourceManager.GetString("CompareItem2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemMoveDown() As String
            Get
                Return ResourceManager.GetString("CompareItemMoveDown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemMoveUp() As String
            Get
                Return ResourceManager.GetString("CompareItemMoveUp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItemProgress() As String
            Get
                Return ResourceManager.GetString("CompareItemProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItems() As String
            Get
                Return ResourceManager.GetString("CompareItems", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareList() As String
            Get
                Return ResourceManager.GetString("CompareList", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareLog() As String
            Get
                Return ResourceManager.GetString("CompareLog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareMap() As String
            Get
                Return ResourceManager.GetString("CompareMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareObjectMap() As String
            Get
                Return ResourceManager.GetString("CompareObjectMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareObjects() As String
            Get
                Return ResourceManager.GetString("CompareObjects", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
