Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

End Class
End Namespace
