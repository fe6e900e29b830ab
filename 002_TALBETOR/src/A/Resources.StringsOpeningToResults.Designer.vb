Namespace A

    Partial Friend Class Resources


        Friend Shared ReadOnly Property OpeningCompare() As String
            Get
                Return ResourceManager.GetString("OpeningCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpeningDataSource() As String
            Get
                Return ResourceManager.GetString("OpeningDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenOnlineHelp() As String
            Get
                Return ResourceManager.GetString("OpenOnlineHelp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenProject() As String
            Get
                Return ResourceManager.GetString("OpenProject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenProject_b() As String
            Get
                Return ResourceManager.GetString("OpenProject_b", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenResults() As String
            Get
                Return ResourceManager.GetString("OpenResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSavedCompare() As String
            Get
                Return ResourceManager.GetString("OpenSavedCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSelectedItem() As String
            Get
                Return ResourceManager.GetString("OpenSelectedItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenTemplate() As String
            Get
                Return ResourceManager.GetString("OpenTemplate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenTemplateDesc() As String
            Get
                Return ResourceManager.GetString("OpenTemplateDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenTransform() As String
            Get
                Return ResourceManager.GetString("OpenTransform", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenTransformDesc() As String
            Get
                Return ResourceManager.GetString("OpenTransformDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenUsersGuide() As String
            Get
                Return ResourceManager.GetString("OpenUsersGuide", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OperationCancelled() As String
            Get
                Return ResourceManager.GetString("OperationCancelled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OperationCancelledDesc() As String
            Get
                Return ResourceManager.GetString("OperationCancelledDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Options() As String
            Get
                Return ResourceManager.GetString("Options", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Options_b() As String
            Get
                Return ResourceManager.GetString("Options_b", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Order() As String
            Get
                Return ResourceManager.GetString("Order", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Output() As String
            Get
                Return ResourceManager.GetString("Output", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasswordProtect() As String
            Get
                Return ResourceManager.GetString("PasswordProtect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Paste() As String
            Get
                Return ResourceManager.GetString("Paste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasteItem() As String
            Get
                Return ResourceManager.GetString("PasteItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasteMapItems() As String
            Get
                Return ResourceManager.GetString("PasteMapItems", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasteSQLStatement() As String
            Get
                Return ResourceManager.GetString("PasteSQLStatement", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasteTemplate() As String
            Get
                Return ResourceManager.GetString("PasteTemplate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PauseCompare() As String
            Get
                Return ResourceManager.GetString("PauseCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Percent100() As String
            Get
                Return ResourceManager.GetString("Percent100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Percent100Desc() As String
            Get
                Return ResourceManager.GetString("Percent100Desc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Percentage() As String
            Get
                Return ResourceManager.GetString("Percentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PercentageZoom() As String
            Get
                Return ResourceManager.GetString("PercentageZoom", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseWait() As String
            Get
                Return ResourceManager.GetString("PleaseWait", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Port() As String
            Get
                Return ResourceManager.GetString("Port", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Position() As String
            Get
                Return ResourceManager.GetString("Position", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Precision() As String
            Get
                Return ResourceManager.GetString("Precision", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreparingQuery() As String
            Get
                Return ResourceManager.GetString("PreparingQuery", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreparingQueryForTable() As String
            Get
                Return ResourceManager.GetString("PreparingQueryForTable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreparingToCompare() As String
            Get
                Return ResourceManager.GetString("PreparingToCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Previous() As String
            Get
                Return ResourceManager.GetString("Previous", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreviousSQLStatement() As String
            Get
                Return ResourceManager.GetString("PreviousSQLStatement", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreviousStep() As String
            Get
                Return ResourceManager.GetString("PreviousStep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Print() As String
            Get
                Return ResourceManager.GetString("Print", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Print_b() As String
            Get
                Return ResourceManager.GetString("Print_b", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrintDesc() As String
            Get
                Return ResourceManager.GetString("PrintDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrintPreview() As String
            Get
                Return ResourceManager.GetString("PrintPreview", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrintPreview_b() As String
            Get
                Return ResourceManager.GetString("PrintPreview_b", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrintPreviewDesc() As String
            Get
                Return ResourceManager.GetString("PrintPreviewDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingItem() As String
            Get
                Return ResourceManager.GetString("ProcessingItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProductName() As String
            Get
                Return ResourceManager.GetString("ProductName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProductVersion() As String
            Get
                Return ResourceManager.GetString("ProductVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProfileNameCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("ProfileNameCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProfileNameCannotBeDefault() As String
            Get
                Return ResourceManager.GetString("ProfileNameCannotBeDefault", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Profiles() As String
            Get
                Return ResourceManager.GetString("Profiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProfileSelected() As String
            Get
                Return ResourceManager.GetString("ProfileSelected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProfileSelectedMsg() As String
            Get
                Return ResourceManager.GetString("ProfileSelectedMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProfilesSetup() As String
            Get
                Return ResourceManager.GetString("ProfilesSetup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Project() As String
            Get
                Return ResourceManager.GetString("Project", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Properties() As String
            Get
                Return ResourceManager.GetString("Properties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Purchase() As String
            Get
                Return ResourceManager.GetString("Purchase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PurchaseSelvirixReview() As String
            Get
                Return ResourceManager.GetString("PurchaseSelvirixReview", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PurchaseNow() As String
            Get
                Return ResourceManager.GetString("PurchaseNow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Queries() As String
            Get
                Return ResourceManager.GetString("Queries", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuickCompare() As String
            Get
                Return ResourceManager.GetString("QuickCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuickCompareDesc() As String
            Get
                Return ResourceManager.GetString("QuickCompareDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuickPrint() As String
            Get
                Return ResourceManager.GetString("QuickPrint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuickPrint_b() As String
            Get
                Return ResourceManager.GetString("QuickPrint_b", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuickPrintDesc() As String
            Get
                Return ResourceManager.GetString("QuickPrintDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Read_Only() As String
            Get
                Return ResourceManager.GetString("Read_Only", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ready() As String
            Get
                Return ResourceManager.GetString("Ready", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReadyToCompare() As String
            Get
                Return ResourceManager.GetString("ReadyToCompare", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecentCompares() As String
            Get
                Return ResourceManager.GetString("RecentCompares", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecentDataSources() As String
            Get
                Return ResourceManager.GetString("RecentDataSources", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReconnectAtStartup() As String
            Get
                Return ResourceManager.GetString("ReconnectAtStartup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordAffected() As String
            Get
                Return ResourceManager.GetString("RecordAffected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordDeleted() As String
            Get
                Return ResourceManager.GetString("RecordDeleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordInserted() As String
            Get
                Return ResourceManager.GetString("RecordInserted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Records() As String
            Get
                Return ResourceManager.GetString("Records", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordsAffected() As String
            Get
                Return ResourceManager.GetString("RecordsAffected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordsDeleted() As String
            Get
                Return ResourceManager.GetString("RecordsDeleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordsInserted() As String
            Get
                Return ResourceManager.GetString("RecordsInserted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordsUpdated() As String
            Get
                Return ResourceManager.GetString("RecordsUpdated", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordUpdated() As String
            Get
                Return ResourceManager.GetString("RecordUpdated", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Refresh() As String
            Get
                Return ResourceManager.GetString("Refresh", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RefreshItem() As String
            Get
                Return ResourceManager.GetString("RefreshItem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property regularexpression() As String
            Get
                Return ResourceManager.GetString("regularexpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllLayouts() As String
            Get
                Return ResourceManager.GetString("RemoveAllLayouts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllLayoutsDesc() As String
            Get
                Return ResourceManager.GetString("RemoveAllLayoutsDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveBlanks() As String
            Get
                Return ResourceManager.GetString("RemoveBlanks", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveBlanksDesc() As String
            Get
                Return ResourceManager.GetString("RemoveBlanksDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveBlanksMsg() As String
            Get
                Return ResourceManager.GetString("RemoveBlanksMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveDataSource() As String
            Get
                Return ResourceManager.GetString("RemoveDataSource", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveDataSourceDesc() As String
            Get
                Return ResourceManager.GetString("RemoveDataSourceDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveTableLayout() As String
            Get
                Return ResourceManager.GetString("RemoveTableLayout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveTableLayoutDesc() As String
            Get
                Return ResourceManager.GetString("RemoveTableLayoutDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rename() As String
            Get
                Return ResourceManager.GetString("Rename", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RenameExpression() As String
            Get
                Return ResourceManager.GetString("RenameExpression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RenameFolder() As String
            Get
                Return ResourceManager.GetString("RenameFolder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RenameFolderDesc() As String
            Get
                Return ResourceManager.GetString("RenameFolderDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RenameProfile() As String
            Get
                Return ResourceManager.GetString("RenameProfile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Replace() As String
            Get
                Return ResourceManager.GetString("Replace", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Replace_All() As String
            Get
                Return ResourceManager.GetString("Replace_All", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReplaceDesc() As String
            Get
                Return ResourceManager.GetString("ReplaceDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReplaceResults() As String
            Get
                Return ResourceManager.GetString("ReplaceResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportDuplicateKeys() As String
            Get
                Return ResourceManager.GetString("ReportDuplicateKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportEqualRecords() As String
            Get
                Return ResourceManager.GetString("ReportEqualRecords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportErrors() As String
            Get
                Return ResourceManager.GetString("ReportErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportMissingKeys() As String
            Get
                Return ResourceManager.GetString("ReportMissingKeys", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportSource1OnlyRecords() As String
            Get
                Return ResourceManager.GetString("ReportSource1OnlyRecords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportSource2OnlyRecords() As String
            Get
                Return ResourceManager.GetString("ReportSource2OnlyRecords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportUnequalRecords() As String
            Get
                Return ResourceManager.GetString("ReportUnequalRecords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequestSupport() As String
            Get
                Return ResourceManager.GetString("RequestSupport", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequestSupportEmail() As String
            Get
                Return ResourceManager.GetString("RequestSupportEmail", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequiredInputDataMissing() As String
            Get
                Return ResourceManager.GetString("RequiredInputDataMissing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReservedWords() As String
            Get
                Return ResourceManager.GetString("ReservedWords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reset() As String
            Get
                Return ResourceManager.GetString("Reset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Resetdelaytime() As String
            Get
                Return ResourceManager.GetString("Resetdelaytime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Result() As String
            Get
                Return ResourceManager.GetString("Result", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResultCategory() As String
            Get
                Return ResourceManager.GetString("ResultCategory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Results() As String
            Get
                Return ResourceManager.GetString("Results", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
