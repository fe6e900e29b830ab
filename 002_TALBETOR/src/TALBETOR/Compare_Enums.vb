' Enumerations describing a data comparison: object mode, step status, overall state, source side,
' compare type, wizard step, tree node kind and clipboard copy format. Each is serializable and
' sets Unknown to -1, outside the zero-based values of its other members.
Imports System.Runtime.Serialization.Formatters.Binary
Namespace TALBETOR
<Serializable()> _
Public Enum CompareObjectModeEnum
  Clear
  AllDataSource1
  AllDataSource2
  Match
  Refresh
  Unknown = -1
End Enum

<Serializable()> _
Public Enum CompareStepStatusEnum
  StepClear
  StepValidated
  StepChanged
  StepDisabled
  StepHasErrors
  Unknown = -1
End Enum

<Serializable()> _
Public Enum CompareStateEnum
  Ready
  InProgress
  Cancel
  Complete
  Errors
  Unknown = -1
End Enum

<Serializable()> _
Public Enum CompareSourceEnum
  ''' <summary>
  ''' After is declared first, so it is 0 and Before is 1.
  ''' </summary>
  After
  Before
  Unknown = -1
End Enum

<Serializable()> _
Public Enum ClipboardCopyModeEnum
  DataAndAllHeaders
  DataAndColumnHeaders
  DataAndRowHeaders
  DataOnly
  Unknown = -1
End Enum

<Serializable()> _
Public Enum CompareTypeEnum
  CompareTwoSources
  CompareTwoTransforms
  CustomCompare
  Unknown = -1
End Enum

''' <summary>
''' Start is 0 and ViewResults is 5. A field of this type that is never assigned reads as Start, not
''' Unknown.
''' </summary>
<Serializable()> _
Public Enum CompareStepsEnum
  Start
  DataSource1
  DataSource2
  MapData
  CompareData
  ViewResults
  Unknown = -1
End Enum

<Serializable()> _
Public Enum CompareNodeTypeEnum
  Root
  Folder
  CompareItem
  Unknown = -1
End Enum
End Namespace
