' Declares the shared members of a data source: identity, connection string, type enums, product
' details, validation result, identifier delimiters, wildcard characters and save state.
Imports TALBETOR.Constants
Namespace TALBETOR
Public Interface IDataSource
  Property ID As String
  Property ConnectString As String
  Property ConnectionType As ConnectionTypeEnum
  Property DataSourceType As DataSourceTypeEnum
  Property DatabaseType As DatabaseTypeEnum
  ''' <summary>
  ''' Typed Object, so callers must cast it to the concrete settings they expect.
  ''' </summary>
  Property DataSourceSettings As Object
  Property DisplayName As String
  Property Key As String
  Property ProductName As String
  Property ProductVersion As String
  Property Valid As Boolean
  Property ValidationMessage As String
  Property DelimiterStyle As DBDelimiterStyleEnum
  Property LeftDelimiter As String
  Property RightDelimiter As String
  Property WildChar As String
  Property SingleWildChar As String
  Property State As ObjectStateEnum
  Property UseDefaultName As Boolean
End Interface
End Namespace
