' Declares server, database and login settings, including a UseNTLogin flag.
Namespace TALBETOR
Public Interface IDataSourceSQL
  Property Server As String
  Property Database As String
  Property UseNTLogin As Boolean
  Property Username As String
  Property Password As String
End Interface
End Namespace
