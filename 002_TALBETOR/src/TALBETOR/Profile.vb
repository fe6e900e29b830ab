Namespace TALBETOR
''' <summary>
''' A saved column selection of a table.
''' </summary>
<Serializable()> _
Public Class Profile
    Public Property Name As String
    Public Property Active As Boolean
    Public Property SelectCols As String
    Public Property IsSelected As Boolean
End Class

''' <summary>
''' The profiles of one table.
''' </summary>
<Serializable()> _
Public Class TableProfiles
    Public Property Profiles As New List(Of Profile)
    Public Property DataTableType As DataTableTypeEnum
    Public Property Catalog As String
    Public Property Schema As String
    Public Property Table As String
End Class
End Namespace
