' Serializable enumerations that classify data sources, database engines, connection drivers,
' identifier delimiter styles, table and tree node kinds, and how tree values are counted,
' displayed and sorted. Members without an explicit value are numbered from 0 in declaration
' order, so reordering them changes their numbers.
Imports System.Runtime.Serialization.Formatters.Binary
Namespace TALBETOR
<Serializable()> _
Public Enum DBDelimiterStyleEnum
  None
  Brackets
  SingleQuote
  DoubleQuote
  BackQuote
  Custom
  Unknown = -1
End Enum

<Serializable()> _
Public Enum DataTableTypeEnum
  Connection
  Metadata
  SQLEditor
  Unknown = -1
End Enum

<Serializable()> _
Public Enum DatabaseTypeEnum
  MSJet
  Oracle
  SQLServer
  MySQL
  SQLite
  Text
  XML
  Filemaker
  FoxPro
  dBase
  Unknown = -1
End Enum

<Serializable()> _
Public Enum DataSourceModeEnum
  Internal
  External
  Unknown = -1
End Enum

<Serializable()> _
Public Enum DataSourceNodeEnum
  Root
  Folder
  DataSource
  Tables
  Views
  Queries
  Table
  View
  Filter
  Layout
  Unknown = -1
End Enum

<Serializable()> _
Public Enum DataSourceTypeEnum
  Access
  Access97_2003
  ConnectString
  Excel
  Excel97_2003
  Oracle
  SavedTransform
  SQLServer
  XML
  Freehand
  MySQL
  SQLite
  Text
  Dbase
  SybaseASE
  EndOfDay
  DTFEndOfDay
  IIFFile
  OFXFile
  QIFFile
  Unknown = -1
End Enum

<Serializable()> _
Public Enum ConnectionTypeEnum
  OLE
  ODBC
  Oracle
  SQLServer
  MySQL
  Unknown = -1
End Enum

<Serializable()> _
Public Enum TreeValueCountTypeEnum
  Count
  Sum
  Unknown = -1
End Enum

<Serializable()> _
Public Enum TreeValueDisplayEnum
  ValueOnly
  ValueWithCount
  ValueWithCountAndTotal
  ValueWithPercentage
  Unknown = -1
End Enum

<Serializable()> _
Public Enum DataTreeColSortParamEnum
  Name
  Position
End Enum

<Serializable()> _
Public Enum DataTreeValSortParamEnum
  Name
  Count
End Enum
End Namespace
