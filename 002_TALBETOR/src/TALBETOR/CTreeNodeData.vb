' Attaches a name, a node kind and an arbitrary object to a data source tree node. The XmlInclude
' attributes let XML serialization write a CDataSource or a CDataTable held in the Object field.
' TableName gives the table's name only for Table and View nodes that carry data.
Option Explicit On
Option Strict On

Namespace TALBETOR
<Serializable()> _
<Xml.Serialization.XmlInclude(GetType(CDataSource))> _
<Xml.Serialization.XmlInclude(GetType(CDataTable))> _
Public Class CTreeNodeData
#Region "Class Members"

    Public NodeName As String = ""
    Public NodeType As DataSourceNodeEnum = DataSourceNodeEnum.Unknown
    Public NodeData As Object = Nothing
#End Region
#Region "Class Properties"
    Public ReadOnly Property TableName() As String
        Get
            Select Case NodeType
                Case DataSourceNodeEnum.Table, _
                     DataSourceNodeEnum.View
                    If NodeData IsNot Nothing Then
                        ' Table and View nodes must hold a CDataTable here, because any other
                        ' object makes the cast throw InvalidCastException.
                        Return CType(NodeData, CDataTable).TableName
                    Else
                        Return ""
                    End If
                Case Else
                    Return ""
            End Select
        End Get
    End Property
#End Region
End Class
End Namespace
