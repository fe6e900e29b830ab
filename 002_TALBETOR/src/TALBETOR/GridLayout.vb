Imports System.Xml.Serialization

Namespace TALBETOR
''' <summary>
''' A saved column layout of one table's grid, kept in DataSettings.Layouts.
''' </summary>
<Serializable()> _
Public Class GridLayout
    Public Property Name As String
    Public Property DataTableType As DataTableTypeEnum
    Public Property Catalog As String
    Public Property Schema As String
    Public Property Table As String
    Public Property FrozenRows As Integer
    Public Property FrozenCols As Integer
    Public Property Columns As New List(Of GridColumnLayout)
End Class

''' <summary>
''' One column of a GridLayout; also shown in the column property panel.
''' </summary>
<Serializable()> _
Public Class GridColumnLayout
    Public Property Caption As String
    Public Property Index As Integer
    Public Property Name As String
    Public Property Visible As Boolean = True
    Public Property Width As Integer
    <XmlIgnore()> Public Property Font As Drawing.Font
    Public Property Format As String
    Public Property Expression As String
End Class
End Namespace
