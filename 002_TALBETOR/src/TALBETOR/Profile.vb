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

    Public Function IsProfileSelected() As Boolean
        Return Profiles.Exists(Function(p) p.IsSelected)
    End Function

    ' Marks the given profile as the selected one and clears the mark on the others.
    Public Sub SetSelectedProfile(ByVal SelectedProfile As Profile)
        For Each p As Profile In Profiles
            p.IsSelected = p Is SelectedProfile
        Next
    End Sub
End Class
End Namespace
