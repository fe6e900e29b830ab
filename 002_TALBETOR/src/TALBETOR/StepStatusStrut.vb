' Holds one StepStatusEnum for each stage of a comparison. In a new instance every field is
' Disable, which is 0.
Imports TALBETOR.Constants
Imports System.Runtime.Serialization.Formatters.Binary
Namespace TALBETOR
<Serializable()> _
Public Structure StepStatusStrut
  Public BeforeDataSource As StepStatusEnum
  Public AfterDataSource As StepStatusEnum
  Public MapData As StepStatusEnum
  Public Compare As StepStatusEnum
  Public Results As StepStatusEnum
End Structure
End Namespace
