' Lets a control's parent show through it by adding an extended window style bit and skipping
' background painting. InvalidateEx redraws the parent area under the control, so the backdrop is
' repainted first.
Namespace Selvirix
Public Class ucTransparentControl

    Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams

            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property

    Protected Sub InvalidateEx()
        If Me.Parent Is Nothing Then
            Return
        End If

        Dim rc As Rectangle = New Rectangle(Me.Location, Me.Size)
        ' Passing True also invalidates the parent's child controls within that rectangle.
        Me.Parent.Invalidate(rc, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'do nothing

    End Sub

End Class
End Namespace
