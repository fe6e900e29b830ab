' Declares a filename, a security flag with username and password, and a header flag.
Namespace TALBETOR
Public Interface IDataSourceFile
  Property Filename As String
  Property HasSecurity As Boolean
  Property Username As String
  Property Password As String
  Property HasHeader As Boolean
End Interface
End Namespace
