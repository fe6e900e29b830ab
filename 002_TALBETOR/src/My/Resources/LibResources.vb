Namespace My.Resources
''' <summary>
''' Names, captions, delimiters and wildcards that the library reads as My.Resources values.
''' </summary>
<HideModuleName()> _
Friend Module LibResources
    Friend Const COsettings As String = "COsettings"
    Friend Const CdsiSequence As String = "CdsiSequence"
    Friend Const CdscName As String = "CdscName"
    Friend Const CdscBefore As String = "CdscBefore"
    Friend Const CdscAfter As String = "CdscAfter"
    Friend Const CdsiDisplay As String = "CdsiDisplay"
    Friend Const ADGuiName As String = "ADGuiName"
    Friend Const ABefore As String = "ABefore"
    Friend Const ASAfter As String = "ASAfter"
    Friend Const ACIDk As String = "ACIDk"
    Friend Const DYtilde As String = "~"
    Friend Const FSk As String = "FSk"
    Friend Const ACLstart As String = "["
    Friend Const ACLend As String = "]"
    Friend Const Acquote As String = """"
    Friend Const AsQuote As String = "'"
    Friend Const ABQ As String = "`"
    Friend Const ADwc As String = "*"
    Friend Const ADwcs As String = "?"
    Friend Const AGwc As String = "%"
    Friend Const AEwc As String = "_"
    Friend Const DSTaccess As String = "DSTaccess"
    Friend Const DSTaccess97 As String = "DSTaccess97"
    Friend Const DSToledb As String = "DSToledb"
    Friend Const DSTexcel As String = "DSTexcel"
    Friend Const DSTexcel97 As String = "DSTexcel97"
    Friend Const DSToracle As String = "DSToracle"
    Friend Const DSTtransform As String = "DSTtransform"
    Friend Const DSTsql As String = "DSTsql"
    Friend Const DSTxml As String = "DSTxml"
    Friend Const DSTmysql As String = "DSTmysql"
    Friend Const DSTsqlite As String = "DSTsqlite"
    Friend Const DSTtext As String = "DSTtext"
End Module
End Namespace
