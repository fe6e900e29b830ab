' Serializable enumeration of the layouts a data grid can use, with Unknown at -1.
Imports System.Runtime.Serialization.Formatters.Binary
Namespace TALBETOR
<Serializable()> _
Public Enum GridDataStyleEnum
  Normal
  Inverted
  Form
  GroupBy
  Hierarchical
  MultipleLines
  MultipleLinesFixed
  Unknown = -1
End Enum
End Namespace
