Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' The art of the image lists is not in the sources: each key the code asks for gets a blank
    ' image of the list's size.
    Private Sub AddPlaceholderImages()
        AddBlankImages(ImageListPrimary, New String() { _
            "26_MapVersion.png", "32_Properties.png", "AutoSave", "Back", "Cancel", _
            "cmdDataIdentityOpen", "cmdExpressionNameClear", "Command1", "Command2", "Command3", _
            "Copy", "Delete", "ExpressionMenuColumn", "ExpressionMenuConditional", _
            "ExpressionMenuDate", "ExpressionMenuGroup", "ExpressionMenuSP", "ExpressionMenuString", _
            "Help", "Home", "img_DataView", "imgClearAll", "imgDataView", "imgExpressionAdd", _
            "imgExpressionRemove", "imgImage", "imgMap", "imgMoveDown", "imgMoveUp", "imgRename", _
            "imgReset", "imgValidate", "New", "Paste", "pnlTable", "ProfileActionImage", _
            "Project16x16.bmp", "Statusbar", "TB_Compare", "TranReg", "active", "activeuser", _
            "attribute", "attributes", "componentgroup", "datamodel", "depVal", "Document", _
            "Flag - Red", "icon_gear", "inactive", "inactiveuser", "jaldarelCard", "jaldarelChart", _
            "jaldarelDashboard", "jaldarelDatamodels", "jaldarelObject", "jaldarelObjectTables", _
            "method", "methods", "objinteraction", "objinteractive", "other", "relation", _
            "star_empty", "status_cancel", "zBoard", "zDrawing", "zfocus", "zGrid", "zImage", "zLink", _
            "zObjectBlue", "zPeople", "zScreen", "zText", "zuser24", "zWatching", _
            StringLookup.GetString(3231), StringLookup.GetString(3277), StringLookup.GetString(3344), _
            StringLookup.GetString(3475), StringLookup.GetString(3530), StringLookup.GetString(3708), _
            StringLookup.GetString(9049), StringLookup.GetString(9359), StringLookup.GetString(9536), _
            StringLookup.GetString(9586), StringLookup.GetString(9788), StringLookup.GetString(10924), _
            StringLookup.GetString(10947), StringLookup.GetString(11336), _
            StringLookup.GetString(13083), StringLookup.GetString(13364), _
            StringLookup.GetString(13415), StringLookup.GetString(14050), _
            StringLookup.GetString(14427), StringLookup.GetString(14981), _
            StringLookup.GetString(15008), StringLookup.GetString(16256), _
            StringLookup.GetString(16343), StringLookup.GetString(16422), _
            StringLookup.GetString(16575), StringLookup.GetString(16616), _
            StringLookup.GetString(16641), StringLookup.GetString(16672), _
            StringLookup.GetString(16873), StringLookup.GetString(16886), _
            StringLookup.GetString(16903), StringLookup.GetString(16927), _
            StringLookup.GetString(16969), StringLookup.GetString(17013), _
            StringLookup.GetString(17055), StringLookup.GetString(17068), _
            StringLookup.GetString(17075), StringLookup.GetString(17122), _
            StringLookup.GetString(17178), StringLookup.GetString(17242), _
            StringLookup.GetString(18748), StringLookup.GetString(27702)})
        AddBlankImages(ImageListSecondary, New String() { _
            "46_Resolve.png", "c_close_green.png", "Database", "imgImage", "imgMap", _
            "imgStepAllocate", "imgStepData", "imgStepResults", "log", "m_Compare.png", _
            "make-parameter-query-32.png", "pnlTable", "run_exc_32.png", "Save.png", "Settings", _
            StringLookup.GetString(9788), StringLookup.GetString(11336), _
            StringLookup.GetString(14050), StringLookup.GetString(16422), _
            StringLookup.GetString(16575), StringLookup.GetString(16616), _
            StringLookup.GetString(16641), StringLookup.GetString(16672), _
            StringLookup.GetString(16873), StringLookup.GetString(16886), _
            StringLookup.GetString(16903), StringLookup.GetString(16927), _
            StringLookup.GetString(16948), StringLookup.GetString(16969), _
            StringLookup.GetString(16992), StringLookup.GetString(17013), _
            StringLookup.GetString(17068), StringLookup.GetString(17075), _
            StringLookup.GetString(17122), StringLookup.GetString(17178), _
            StringLookup.GetString(17242), StringLookup.GetString(18748), _
            StringLookup.GetString(18971), StringLookup.GetString(19002), _
            StringLookup.GetString(19033), StringLookup.GetString(19064), _
            StringLookup.GetString(27702)})
        AddBlankImages(Images16, New String() { _
            "DataSource.png", "Documents", "iconAccess16", "iconExcel16", "iconMySQL16", _
            "iconOracle16", "iconServer16", "iconSQLServer16", "iconSybase16", "iconXML16", _
            "img_Plot", "img_Timeline", "img_Tree", "img_UncheckAll", "Information", "datamodel", _
            "jaldarelObjectTable", "jaldarelSelections", "Selection", "star_full", "zObjectRed", _
            "Database", "Excel", "DataSource", "DTF", "IIF", "OFX", "QIF", _
            StringLookup.GetString(3214), StringLookup.GetString(7426), StringLookup.GetString(7453), _
            StringLookup.GetString(7495), StringLookup.GetString(19682), _
            StringLookup.GetString(19801), StringLookup.GetString(20095), _
            StringLookup.GetString(20601), StringLookup.GetString(21078), _
            StringLookup.GetString(21089), StringLookup.GetString(21112), _
            StringLookup.GetString(21135), StringLookup.GetString(21227), _
            StringLookup.GetString(21240), StringLookup.GetString(21316), _
            StringLookup.GetString(21327), StringLookup.GetString(21340), _
            StringLookup.GetString(21355), StringLookup.GetString(21415), _
            StringLookup.GetString(21432), StringLookup.GetString(21449)})
        AddBlankImages(Images24, New String() { _
            "img_Plot", "img_Timeline", "img_Tree"})
        AddBlankImages(Images32, New String() { _
            "38_Review.png", "51_Design.png", "imgStepEnd", "imgSummary", "imgSyncMode", "Options", _
            "reports.png", StringLookup.GetString(6882), StringLookup.GetString(7426), _
            StringLookup.GetString(7453), StringLookup.GetString(7495), StringLookup.GetString(20601), _
            StringLookup.GetString(20884), StringLookup.GetString(22108), _
            StringLookup.GetString(22133)})
    End Sub

    Private Shared Sub AddBlankImages(ByVal list As ImageList, ByVal keys As String())
        For Each key As String In keys
            If Not list.Images.ContainsKey(key) Then list.Images.Add(key, New Bitmap(list.ImageSize.Width, list.ImageSize.Height))
        Next
    End Sub
End Class
End Namespace
