' Stand-in for the ComponentOne C1.Util.Win namespace, written for this project: frmMain.9 only
' imports it, so one placeholder type makes the namespace exist.
Namespace C1.Util.Win
    Friend NotInheritable Class Placeholder
    End Class
End Namespace
