' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. Cell styles: a style keeps its own settings and takes the rest
' from its parent style (or from the grid's font).
Namespace C1.Win.C1FlexGrid

    Public Class CellStyle
        Private ReadOnly _owner As C1FlexGrid
        Private ReadOnly _parent As CellStyle
        Private _font As Font
        Private _back As Color = Color.Empty
        Private _fore As Color = Color.Empty
        Private _align As TextAlignEnum?
        Private _wrap As Boolean?

        Friend Sub New(owner As C1FlexGrid, parent As CellStyle)
            _owner = owner
            _parent = parent
        End Sub

        Public Property Font As Font
            Get
                If _font IsNot Nothing Then Return _font
                If _parent IsNot Nothing Then Return _parent.Font
                If _owner IsNot Nothing Then Return _owner.Font
                Return Control.DefaultFont
            End Get
            Set(value As Font)
                _font = value
                Changed()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                If Not _back.IsEmpty Then Return _back
                If _parent IsNot Nothing Then Return _parent.BackColor
                Return SystemColors.Window
            End Get
            Set(value As Color)
                _back = value
                Changed()
            End Set
        End Property

        Friend Property ForeColor As Color
            Get
                If Not _fore.IsEmpty Then Return _fore
                If _parent IsNot Nothing Then Return _parent.ForeColor
                Return SystemColors.WindowText
            End Get
            Set(value As Color)
                _fore = value
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return If(Align, TextAlignEnum.LeftCenter)
            End Get
            Set(value As TextAlignEnum)
                _align = value
                Changed()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                If _wrap.HasValue Then Return _wrap.Value
                Return _parent IsNot Nothing AndAlso _parent.WordWrap
            End Get
            Set(value As Boolean)
                _wrap = value
                Changed()
            End Set
        End Property

        ' Own or inherited alignment; Nothing means general (numbers right, text left, centred).
        Friend ReadOnly Property Align As TextAlignEnum?
            Get
                If _align.HasValue Then Return _align
                If _parent IsNot Nothing Then Return _parent.Align
                Return Nothing
            End Get
        End Property

        Public Sub Render(g As Graphics, rc As Rectangle, text As String)
            Dim d As Double
            Draw(g, rc, text, Double.TryParse(text, d))
        End Sub

        Friend Sub Draw(g As Graphics, rc As Rectangle, text As String, numeric As Boolean)
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, rc)
            End Using
            If String.IsNullOrEmpty(text) OrElse rc.Width < 4 Then Return
            Dim a = Align
            Using sf As New StringFormat()
                sf.Alignment = If(a.HasValue AndAlso a.Value = TextAlignEnum.LeftCenter, StringAlignment.Near,
                                  If(numeric, StringAlignment.Far, StringAlignment.Near))
                sf.LineAlignment = If(a.HasValue AndAlso a.Value = TextAlignEnum.GeneralTop, StringAlignment.Near, StringAlignment.Center)
                sf.Trimming = StringTrimming.EllipsisCharacter
                If Not WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                Using fb As New SolidBrush(ForeColor)
                    g.DrawString(text, Font, fb, New RectangleF(rc.X + 2, rc.Y + 1, rc.Width - 4, rc.Height - 2), sf)
                End Using
            End Using
        End Sub

        ' A standalone style holding, for each setting, the first one set along the layers
        ' (highest priority first), then the base style's value.
        Friend Shared Function Compose(owner As C1FlexGrid, baseStyle As CellStyle, ParamArray layers As CellStyle()) As CellStyle
            Dim s As New CellStyle(owner, Nothing)
            For Each l In layers
                If l Is Nothing Then Continue For
                If s._font Is Nothing Then s._font = l._font
                If s._back.IsEmpty Then s._back = l._back
                If s._fore.IsEmpty Then s._fore = l._fore
                If Not s._align.HasValue Then s._align = l._align
                If Not s._wrap.HasValue Then s._wrap = l._wrap
            Next
            If s._font Is Nothing Then s._font = baseStyle.Font
            If s._back.IsEmpty Then s._back = baseStyle.BackColor
            If s._fore.IsEmpty Then s._fore = baseStyle.ForeColor
            If Not s._align.HasValue Then s._align = baseStyle.Align
            If Not s._wrap.HasValue Then s._wrap = baseStyle.WordWrap
            Return s
        End Function

        ' A copy of the own settings, inheriting from another parent (used when a grid copies another).
        Friend Function CopyFor(owner As C1FlexGrid, parent As CellStyle) As CellStyle
            Dim s As New CellStyle(owner, parent)
            s._font = _font : s._back = _back : s._fore = _fore : s._align = _align : s._wrap = _wrap
            Return s
        End Function

        Private Sub Changed()
            If _owner IsNot Nothing Then _owner.Repaint()
        End Sub
    End Class

    Public Class CellStyleCollection
        Private ReadOnly _owner As C1FlexGrid
        Private ReadOnly _styles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Normal As CellStyle
        Friend ReadOnly Fixed As CellStyle
        Friend ReadOnly Highlight As CellStyle

        Friend Sub New(owner As C1FlexGrid)
            _owner = owner
            Normal = New CellStyle(owner, Nothing)
            Fixed = New CellStyle(owner, Normal) With {.BackColor = SystemColors.Control}
            Fixed.ForeColor = SystemColors.ControlText
            Highlight = New CellStyle(owner, Normal) With {.BackColor = SystemColors.Highlight}
            Highlight.ForeColor = SystemColors.HighlightText
            _styles("Normal") = Normal
            _styles("Fixed") = Fixed
            _styles("Highlight") = Highlight
        End Sub

        ' A name not yet known gets a new style (the program reads some styles it never adds).
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Return Add(name)
            End Get
        End Property

        Public Function Add(name As String) As CellStyle
            Dim s As CellStyle = Nothing
            If Not _styles.TryGetValue(If(name, ""), s) Then
                s = New CellStyle(_owner, Normal)
                _styles(If(name, "")) = s
            End If
            Return s
        End Function
    End Class

End Namespace
