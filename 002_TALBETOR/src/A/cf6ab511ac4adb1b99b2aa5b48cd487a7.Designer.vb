Option Strict On
Option Explicit On


Namespace A
    Partial Friend Class cf6ab511ac4adb1b99b2aa5b48cd487a7

        Private Shared c5582041d362996cb260f9d0ba2d9e3d1 As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property DeleteUnassignedIn2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24231), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteUnassignedIn2Desc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24270), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteUnassignedIn2Msg() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24317), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DelimiterOptions() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24362), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DelimiterRequired() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24395), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DelimiterRequiredDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24430), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayName() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24473), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayValueCounts() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24496), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayValueCountsWithTotal() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24533), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayValuePercentages() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24588), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DoYouWantToContinue() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24635), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DoYouWantToValidateNow() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24674), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DupDataSource1ColSpec() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24719), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DupDataSource2ColSpec() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24762), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property DuplicateKeys() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24805), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24832), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditCompareItems() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24841), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditDataSource() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24874), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditDataSourceDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24903), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditDataSourceList() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24940), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditDataSourceListDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(24977), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditDataSourceListMsg() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25022), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditItem() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25065), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EditMapItems() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25082), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EmailSupport() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25107), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Empty() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(1), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnableCharacterEncoding() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25132), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EndQuestion() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25179), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterDatabaseLogonInfo() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25202), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterDatabaseOnServer() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25247), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterDataFreehand() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25290), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterExpressionSpecification() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25325), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterFilename() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(9817), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterForNamedPipes() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25382), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterInfoToLogOn() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25419), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterInfoToLogOnServer() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25452), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterLicense() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25497), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterLicenseDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25522), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterNameNewFolder() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25555), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterPassword() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(9844), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterServer() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(9902), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterSQLCommandQuery() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25592), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterTextFolder() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25633), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property [Equal]() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(1374), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Error_() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(1446), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorColumns() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25664), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Errors() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(3689), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property EvaluationPeriodExpired() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25689), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExcelOptions() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25736), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Exclude() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25761), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExcludeAll() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25776), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Execute() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25797), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExecuteSQLCommandOnSemicolon() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25812), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExecuteSQLStatement() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25869), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExecuteWhenEnterPressed() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25908), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExecutingQuery() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(6382), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExistingDataSources() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25955), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExistingDataSourcesDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(25994), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Exit_b() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26041), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExploreData() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26054), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Export() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26077), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportAsDisplayed() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26090), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportData() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26125), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26146), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportExcel() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26167), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportExcelDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26190), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportingDataPleaseWait() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26221), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportOpenXML() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26268), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportOpenXMLDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26295), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportOptions() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26330), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportText() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26357), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportTextDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26378), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportXML() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26407), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportXMLDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26426), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionDataTypeEmpty() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26453), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionNameCannotBeBlank() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26500), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionNameNotUnique() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26555), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionNotValid() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26602), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionNotValidTitle() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26639), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property Expressions() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26686), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionsDesc() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26709), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionSpecificationEmpty() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26740), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionSyntaxNotValid() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26797), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionSyntaxNotValidTitle() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26846), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionSyntaxValid() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26905), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionSyntaxValidTitle() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(26948), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionValid() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27001), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionValidated() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27032), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpressionValidTitle() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27071), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_ColumnFormats_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27112), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_ColumnFormats_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27147), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_ColumnMetadata_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27182), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_ColumnMetadata_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27219), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_Compare_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27256), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_Compare_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27279), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_CopyData_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27302), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_CopyData_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27327), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_CustomizeDisplay_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27352), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_CustomizeDisplay_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27393), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_CustomizeDisplay_3() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27434), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_DataExplorer_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27475), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_DataExplorer_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27508), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_DataNavigator_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27541), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_DataNavigator_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27576), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_DataStatusBar_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27611), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_DataStatusBar_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27646), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_ExportData_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27681), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_ExportData_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27710), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_Expressions_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27739), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_Expressions_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27770), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_Expressions_3() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27801), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_FilterAndSort_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27832), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_FilterAndSort_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27867), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_FilterAndSort_3() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27902), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_GettingStarted_1() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27937), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property

        Friend Shared ReadOnly Property f_GettingStarted_2() As String
            Get
                Return ResourceManager.GetString(c9bf0a5bf8c01efe0a0176f5e79037f4e.c0b889f48ad03e5c03eb29b43077cfc36(27974), c5582041d362996cb260f9d0ba2d9e3d1)
            End Get
        End Property
    End Class
End Namespace
