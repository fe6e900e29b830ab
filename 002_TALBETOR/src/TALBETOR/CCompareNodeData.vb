' Tags a compare tree node with a type, Unknown by default, and a fresh GUID string per instance.
Option Explicit On
Option Strict On
Namespace TALBETOR
<Serializable()> _
Public Class CCompareNodeData
    Public NodeType As CompareNodeTypeEnum = CompareNodeTypeEnum.Unknown
    Public NodeGUID As String = Guid.NewGuid.ToString
End Class
End Namespace
