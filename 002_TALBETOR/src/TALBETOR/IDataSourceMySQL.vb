' Declares server, database, login and port settings, with Port held as a string.
Namespace TALBETOR
Public Interface IDataSourceMySQL
  Property Server As String
  Property Database As String
  Property Username As String
  Property Password As String
  Property Port As String
End Interface
End Namespace
