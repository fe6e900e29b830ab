' Groups the connection settings for one source into a single serializable value.
Imports System.Runtime.Serialization.Formatters.Binary
Namespace TALBETOR
  <Serializable()> _
  Public Structure ConnectionProps
    ''' <summary>
    ''' In a Structure, Dim fields are Public. Assigning the structure copies every field.
    ''' </summary>
    Dim ConnectionString As String
    Dim DataSourceTypeIndex As Integer
    Dim DataSourceTypeName As String
    Dim Server As String
    Dim Database As String
    Dim Username As String
    Dim Password As String
    Dim UseNTLogin As Boolean
  End Structure
End Namespace
