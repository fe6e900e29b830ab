Imports TALBETOR

Namespace Selvirix
Partial Public Class ucDataSources
    ''' <summary>
    ''' An entry of the source-type list: the type and the caption shown for it.
    ''' </summary>
    Public Class DataSourceItem
        Public ReadOnly Property DataSourceType As DataSourceTypeEnum
        Public ReadOnly Property Caption As String

        Public Sub New(ByVal DataSourceType As DataSourceTypeEnum, ByVal Caption As String)
            Me.DataSourceType = DataSourceType
            Me.Caption = Caption
        End Sub

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    ''' <summary>
    ''' An entry of the connection-type list: the type and the resource key of its name.
    ''' </summary>
    Public Class ConnectionTypeItem
        Public ReadOnly Property ConnectionType As ConnectionTypeEnum
        Public ReadOnly Property ConnectionTypeName As String

        Public Sub New(ByVal ConnectionType As ConnectionTypeEnum, ByVal ConnectionTypeName As String)
            Me.ConnectionType = ConnectionType
            Me.ConnectionTypeName = ConnectionTypeName
        End Sub
    End Class

    ''' <summary>
    ''' A value with the resource key of its name.
    ''' </summary>
    Public Class NamedValue
        Public ReadOnly Property Value As String
        Public ReadOnly Property Name As String

        Public Sub New(ByVal Value As String, ByVal Name As String)
            Me.Value = Value
            Me.Name = Name
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
End Class
End Namespace
