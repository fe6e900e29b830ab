' Declares database and login settings with a UseNTLogin flag, but no server.
Namespace TALBETOR
Public Interface IDataSourceOracle
  Property Database As String
  Property UseNTLogin As Boolean
  Property Username As String
  Property Password As String
End Interface
End Namespace
