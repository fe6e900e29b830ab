' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. Event arguments of the grid's events.
Namespace C1.Win.C1FlexGrid

    Public Class RangeEventArgs
        Inherits EventArgs

        Friend Sub New()
        End Sub
    End Class

    Public Class RowColEventArgs
        Inherits EventArgs

        Friend Sub New(col As Integer)
            Me.Col = col
        End Sub

        Public ReadOnly Property Col As Integer
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs

        Friend Sub New(row As Integer, col As Integer, style As CellStyle, text As String)
            Me.Row = row
            Me.Col = col
            Me.Style = style
            Me.Text = text
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Text As String
        Public Property Style As CellStyle
    End Class

End Namespace
