Namespace TALBETOR
''' <summary>
''' A calculated column of a table: its name, type, specification and state.
''' </summary>
<Serializable()> _
Public Class Expression
    Public Property Name As String
    Public Property Status As String
    Public Property Active As Boolean
    Public Property Position As Integer
    Public Property OleDBDataType As String
    Public Property Specificaton As String
    Public Property ErrorMessage As String
End Class

''' <summary>
''' The calculated columns of one table, kept in DataSettings.Expressions.
''' </summary>
<Serializable()> _
Public Class TableExpressions
    Public Property Expressions As New List(Of Expression)
    Public Property DataTableType As DataTableTypeEnum
    Public Property Catalog As String
    Public Property Schema As String
    Public Property Table As String
End Class
End Namespace
