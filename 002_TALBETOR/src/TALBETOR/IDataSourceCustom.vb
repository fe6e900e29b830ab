' Exposes only a connection string, with no server, file or login fields.
Namespace TALBETOR
Public Interface IDataSourceCustom
  Property ConnectString As String
End Interface
End Namespace
