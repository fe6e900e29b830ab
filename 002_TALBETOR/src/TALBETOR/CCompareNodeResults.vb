' Carries a result category, a table name, and order-by and where clause text, all starting as
' empty strings.
Option Explicit On
Option Strict On

Namespace TALBETOR
<Serializable()> _
Public Class CCompareNodeResults
#Region "Class Members"
    Public ResultCategory As String = String.Empty
    Public DataSetTable As String = String.Empty
    Public OrderByClause As String = String.Empty
    Public WhereClause As String = String.Empty
#End Region
End Class
End Namespace
