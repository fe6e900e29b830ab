Namespace TALBETOR
''' <summary>
''' Column names of the compare map table that CCompareMap builds, the role values kept in its
''' DATACOL_KEY column ("1" compared field, MAPPED_YES key field, "0" not mapped), and the column
''' names of the column lists that feed the map's dropdowns.
''' </summary>
Public Class CompareMap
    Public Const DATACOL_KEY As String = My.Resources.CdscName
    Public Const DD_COLNAME As String = My.Resources.CdscBefore
    Public Const MAP_COLNAME As String = My.Resources.CdscAfter
    Public Const COMPAREMAP_KEY As String = My.Resources.CdsiDisplay
    Public Const DDITEM_COLNAME As String = My.Resources.CdsiSequence
    Public Const MAPPED_YES As String = "Y"
    Public Const DD_DATACOLNAME As String = "DD_DATACOLNAME"
    Public Const DD_ALIAS As String = "DD_ALIAS"
    Public Const DD_LABEL As String = "DD_LABEL"
    Public Const DD_TABLEID As String = "DD_TABLEID"
    Public Const DD_TABLENAME As String = "DD_TABLENAME"
    Public Const MAP_SORT As String = "MAP_SORT"
End Class
End Namespace
