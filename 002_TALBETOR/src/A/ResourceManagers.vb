Namespace A
' The resource-manager headers that the A.Strings and A.cf6ab… resource classes lack.
Partial Friend Class Strings
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("A.Strings", GetType(Strings).Assembly)
            Return resourceMan
        End Get
    End Property
End Class

Partial Friend Class cf6ab511ac4adb1b99b2aa5b48cd487a7
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("A.cf6ab511ac4adb1b99b2aa5b48cd487a7", GetType(cf6ab511ac4adb1b99b2aa5b48cd487a7).Assembly)
            Return resourceMan
        End Get
    End Property
End Class
End Namespace
