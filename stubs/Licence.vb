' Stand-in for the licence provider that the program checks at start (Compare.ControlState).
' It always refuses: there is no licence file, registration fails and no licence exists.
' It never throws and never contacts the licence address it is given.
Namespace Compare
    Public Enum Phase
        First
        Second
    End Enum

    Public Enum ToggleMode
        Off
        [On]
    End Enum

    Public Class ControlState
        Public Property LicenseURL As String
        Public Property LicenseKey As String
        Public Property RegistrationPhase As Phase

        Public Function LicenseFileExists() As Boolean
            Return False
        End Function

        Public Function PerformRegistration() As Boolean
            Return False
        End Function

        Public Function LicenseExists(ByVal Product As String, ByVal Version As String, Optional ByVal Mode As ToggleMode = ToggleMode.Off) As Boolean
            Return False
        End Function

        Public Function ValidationFailed() As Boolean
            Return False
        End Function

        Public Function IsTrialLicense() As Boolean
            Return False
        End Function

        Public Sub Release()
        End Sub
    End Class
End Namespace
