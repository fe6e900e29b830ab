Namespace My.Resources

    Partial Friend Class Resources

        Friend Shared ReadOnly Property SpecifyCustomConnection() As String
            Get
                Return ResourceManager.GetString("SpecifyCustomConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpecifyDataSourceAndTableMsg() As String
            Get
                Return ResourceManager.GetString("SpecifyDataSourceAndTableMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpecifyTableMsg() As String
            Get
                Return ResourceManager.GetString("SpecifyTableMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SQLEditor() As String
            Get
                Return ResourceManager.GetString("SQLEditor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Start() As String
            Get
                Return ResourceManager.GetString("Start", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartCompare() As String
            Get
                Return ResourceManager.GetString("StartCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Started() As String
            Get
                Return ResourceManager.GetString("Started", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Status() As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusLastCompare() As String
            Get
                Return ResourceManager.GetString("StatusLastCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusNeedCompleted() As String
            Get
                Return ResourceManager.GetString("StatusNeedCompleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusReadyToCompare() As String
            Get
                Return ResourceManager.GetString("StatusReadyToCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Step_() As String
            Get
                Return ResourceManager.GetString("Step_", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StepHasErrors() As String
            Get
                Return ResourceManager.GetString("StepHasErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StepIsReady() As String
            Get
                Return ResourceManager.GetString("StepIsReady", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StepsAndStatus() As String
            Get
                Return ResourceManager.GetString("StepsAndStatus", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Style() As String
            Get
                Return ResourceManager.GetString("Style", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleForm() As String
            Get
                Return ResourceManager.GetString("StyleForm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleGroupBy() As String
            Get
                Return ResourceManager.GetString("StyleGroupBy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleHierarchical() As String
            Get
                Return ResourceManager.GetString("StyleHierarchical", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleInverted() As String
            Get
                Return ResourceManager.GetString("StyleInverted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleMultipleLines() As String
            Get
                Return ResourceManager.GetString("StyleMultipleLines", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleMultipleLinesFixed() As String
            Get
                Return ResourceManager.GetString("StyleMultipleLinesFixed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StyleNormal() As String
            Get
                Return ResourceManager.GetString("StyleNormal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Summary() As String
            Get
                Return ResourceManager.GetString("Summary", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SummaryChart() As String
            Get
                Return ResourceManager.GetString("SummaryChart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SummaryTable() As String
            Get
                Return ResourceManager.GetString("SummaryTable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Support() As String
            Get
                Return ResourceManager.GetString("Support", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Symbols() As String
            Get
                Return ResourceManager.GetString("Symbols", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Synchronize() As String
            Get
                Return ResourceManager.GetString("Synchronize", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tab() As String
            Get
                Return ResourceManager.GetString("Tab", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Table() As String
            Get
                Return ResourceManager.GetString("Table", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TableFilter() As String
            Get
                Return ResourceManager.GetString("TableFilter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TableLayoutsDoNotApplyToCompareResults() As String
            Get
                Return ResourceManager.GetString("TableLayoutsDoNotApplyToCompareResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TableName() As String
            Get
                Return ResourceManager.GetString("TableName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tables() As String
            Get
                Return ResourceManager.GetString("Tables", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TablesAndObjects() As String
            Get
                Return ResourceManager.GetString("TablesAndObjects", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TableWordWrapDesc() As String
            Get
                Return ResourceManager.GetString("TableWordWrapDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tabular() As String
            Get
                Return ResourceManager.GetString("Tabular", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Template() As String
            Get
                Return ResourceManager.GetString("Template", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Templates() As String
            Get
                Return ResourceManager.GetString("Templates", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestConnection() As String
            Get
                Return ResourceManager.GetString("TestConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TextNotFoundMsg() As String
            Get
                Return ResourceManager.GetString("TextNotFoundMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ThankYouForTrying() As String
            Get
                Return ResourceManager.GetString("ThankYouForTrying", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ThereAre() As String
            Get
                Return ResourceManager.GetString("ThereAre", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tools() As String
            Get
                Return ResourceManager.GetString("Tools", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Total() As String
            Get
                Return ResourceManager.GetString("Total", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotalProgress() As String
            Get
                Return ResourceManager.GetString("TotalProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotalRowCount() As String
            Get
                Return ResourceManager.GetString("TotalRowCount", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Transform() As String
            Get
                Return ResourceManager.GetString("Transform", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TransformData() As String
            Get
                Return ResourceManager.GetString("TransformData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TransformStartDesc() As String
            Get
                Return ResourceManager.GetString("TransformStartDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeColumns() As String
            Get
                Return ResourceManager.GetString("TreeColumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeFilter() As String
            Get
                Return ResourceManager.GetString("TreeFilter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeNavigation() As String
            Get
                Return ResourceManager.GetString("TreeNavigation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeNodeIsColumn() As String
            Get
                Return ResourceManager.GetString("TreeNodeIsColumn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeNodeIsDSRoot() As String
            Get
                Return ResourceManager.GetString("TreeNodeIsDSRoot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeNodeIsFolder() As String
            Get
                Return ResourceManager.GetString("TreeNodeIsFolder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeValues() As String
            Get
                Return ResourceManager.GetString("TreeValues", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Type() As String
            Get
                Return ResourceManager.GetString("Type", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableToValidateDuringCompare() As String
            Get
                Return ResourceManager.GetString("UnableToValidateDuringCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Unassigned() As String
            Get
                Return ResourceManager.GetString("Unassigned", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Unequal() As String
            Get
                Return ResourceManager.GetString("Unequal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnhideAll() As String
            Get
                Return ResourceManager.GetString("UnhideAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpgradeAvailable() As String
            Get
                Return ResourceManager.GetString("UpgradeAvailable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpgradeAvailableMsg() As String
            Get
                Return ResourceManager.GetString("UpgradeAvailableMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UseIntegratedSecurity() As String
            Get
                Return ResourceManager.GetString("UseIntegratedSecurity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UseNavigationSidebar() As String
            Get
                Return ResourceManager.GetString("UseNavigationSidebar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UseNTIntegratedSecurity() As String
            Get
                Return ResourceManager.GetString("UseNTIntegratedSecurity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Username() As String
            Get
                Return ResourceManager.GetString("Username", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UsersGuide() As String
            Get
                Return ResourceManager.GetString("UsersGuide", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UsersGuideError() As String
            Get
                Return ResourceManager.GetString("UsersGuideError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UseUsernamePassword() As String
            Get
                Return ResourceManager.GetString("UseUsernamePassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Validate() As String
            Get
                Return ResourceManager.GetString("Validate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidateExpression() As String
            Get
                Return ResourceManager.GetString("ValidateExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidateExpressionBeforeUsing() As String
            Get
                Return ResourceManager.GetString("ValidateExpressionBeforeUsing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidateStep() As String
            Get
                Return ResourceManager.GetString("ValidateStep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidateStepDesc() As String
            Get
                Return ResourceManager.GetString("ValidateStepDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationFailed() As String
            Get
                Return ResourceManager.GetString("ValidationFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationFailedCorrectSettings() As String
            Get
                Return ResourceManager.GetString("ValidationFailedCorrectSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationFailedTitle() As String
            Get
                Return ResourceManager.GetString("ValidationFailedTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationFailedWithFollowingErrors() As String
            Get
                Return ResourceManager.GetString("ValidationFailedWithFollowingErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationNothing() As String
            Get
                Return ResourceManager.GetString("ValidationNothing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationPassed() As String
            Get
                Return ResourceManager.GetString("ValidationPassed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValidationUnknown() As String
            Get
                Return ResourceManager.GetString("ValidationUnknown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Value() As String
            Get
                Return ResourceManager.GetString("Value", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ViewResults() As String
            Get
                Return ResourceManager.GetString("ViewResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Views() As String
            Get
                Return ResourceManager.GetString("Views", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VisibleRowsAndColumnsOnly() As String
            Get
                Return ResourceManager.GetString("VisibleRowsAndColumnsOnly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Width() As String
            Get
                Return ResourceManager.GetString("Width", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WildcardCharacters() As String
            Get
                Return ResourceManager.GetString("WildcardCharacters", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WordWrap() As String
            Get
                Return ResourceManager.GetString("WordWrap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WouldYouLikeToOpenSelvirixOnlineHelp() As String
            Get
                Return ResourceManager.GetString("WouldYouLikeToOpenSelvirixOnlineHelp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WrapSearchToTop() As String
            Get
                Return ResourceManager.GetString("WrapSearchToTop", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XMLNames() As String
            Get
                Return ResourceManager.GetString("XMLNames", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XMLTableNameRequired() As String
            Get
                Return ResourceManager.GetString("XMLTableNameRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XMLTableNameRequiredDesc() As String
            Get
                Return ResourceManager.GetString("XMLTableNameRequiredDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom() As String
            Get
                Return ResourceManager.GetString("Zoom", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom100() As String
            Get
                Return ResourceManager.GetString("Zoom100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom100Desc() As String
            Get
                Return ResourceManager.GetString("Zoom100Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom150() As String
            Get
                Return ResourceManager.GetString("Zoom150", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom150Desc() As String
            Get
                Return ResourceManager.GetString("Zoom150Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom200() As String
            Get
                Return ResourceManager.GetString("Zoom200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom200Desc() As String
            Get
                Return ResourceManager.GetString("Zoom200Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom400() As String
            Get
                Return ResourceManager.GetString("Zoom400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom400Desc() As String
            Get
                Return ResourceManager.GetString("Zoom400Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom50() As String
            Get
                Return ResourceManager.GetString("Zoom50", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoom50Desc() As String
            Get
                Return ResourceManager.GetString("Zoom50Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomCell() As String
            Get
                Return ResourceManager.GetString("ZoomCell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomCellDesc() As String
            Get
                Return ResourceManager.GetString("ZoomCellDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomCustomDesc() As String
            Get
                Return ResourceManager.GetString("ZoomCustomDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomDesc() As String
            Get
                Return ResourceManager.GetString("ZoomDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomIn() As String
            Get
                Return ResourceManager.GetString("ZoomIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomInDesc() As String
            Get
                Return ResourceManager.GetString("ZoomInDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomOut() As String
            Get
                Return ResourceManager.GetString("ZoomOut", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZoomOutDesc() As String
            Get
                Return ResourceManager.GetString("ZoomOutDesc", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
