' Serializable enumerations for step status, object save state, save requests and sort direction.
Imports System.Runtime.Serialization.Formatters.Binary
Namespace TALBETOR
<Serializable()> _
Public Enum StepStatusEnum
  Disable
  Todo
  Errors
  Validated
  Unknown = -1
End Enum

<Serializable()> _
Public Enum ObjectStateEnum
  ''' <summary>
  ''' Brackets let a reserved keyword serve as a member name; Save below uses them too.
  ''' </summary>
  [New]
  Changed
  Saved
  Unknown = -1
End Enum

<Serializable()> _
Public Enum SaveTypeEnum
  Request
  [Save]
  SaveAs
  Unknown = -1
End Enum

<Serializable()> _
Public Enum SortDirectionEnum
  Ascending
  Descending
End Enum
End Namespace
