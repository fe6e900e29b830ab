' Declares the callback signatures that ucData uses for state changes, status updates, data
' settings and data source notifications.
Namespace Selvirix
    Partial Public Class ucData
        Inherits System.Windows.Forms.UserControl

        Public Delegate Sub StateChangedEventHandler(ByVal NewState As ItemStateEnum)
        Friend Delegate Sub ExpressionChangedHandler(ByVal StatusItem As String, ByVal StatusValue As String, ByVal Sender As Object)
        ''' <summary>
        ''' ByRef lets a handler replace the caller's TALBETOR.DataSettings instance, not just
        ''' change its members.
        ''' </summary>
        Friend Delegate Sub DataSettingsHandler(ByRef DataSourceSettings As TALBETOR.DataSettings)
        Friend Delegate Sub DataSourceChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Friend Delegate Sub DataSourceHandler(ByVal DataSourceName As String)
    End Class
End Namespace
