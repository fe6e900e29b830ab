' Stand-in for the ComponentOne C1Chart control, written for this project: the bar chart of compare
' counts in ucCompareResults, painted by the control itself (header, footer, legend, axes, bars).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace C1.Win.C1Chart

    Public Class C1Chart
        Inherits Control
        Implements ISupportInitialize

        Friend Class Bar
            Friend Series As Integer
            Friend Point As Integer
            Friend Bounds As Rectangle
        End Class

        Friend ReadOnly Bars As New List(Of Bar)
        Private ReadOnly _tip As New System.Windows.Forms.ToolTip
        Private _tipBar As Bar

        Public Event ShowTooltip As ShowTooltipEventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            ChartGroups = New ChartGroups(Me)
            ChartArea = New Area(Me)
            Header = New Title(Me)
            Footer = New Title(Me)
            Legend = New Legend(Me)
        End Sub

        Public ReadOnly Property ChartGroups As ChartGroups
        Public ReadOnly Property ChartArea As Area
        Public ReadOnly Property Header As Title
        Public ReadOnly Property Footer As Title
        Public ReadOnly Property Legend As Legend
        Public ReadOnly Property ToolTip As New ChartToolTip
        Public Property ColorGeneration As ColorGeneration
        Public Property PropBag As String

        ' Copies the chart as a bitmap to the clipboard.
        Public Sub SaveImage(format As ImageFormat)
            Dim bmp As New Bitmap(Math.Max(1, ClientSize.Width), Math.Max(1, ClientSize.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(BackColor)
                Render(g)
            End Using
            Clipboard.SetImage(bmp)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit As Bar = Bars.Find(Function(b) b.Bounds.Contains(e.Location))
            If Not ToolTip.Enabled OrElse hit Is Nothing Then
                If _tipBar IsNot Nothing Then _tip.Hide(Me)
                _tipBar = Nothing
                Return
            End If
            If hit Is _tipBar Then Return
            _tipBar = hit
            Dim args As New ShowTooltipEventArgs(0, hit.Series, hit.Point, Convert.ToString(SeriesList(hit.Series).Y(hit.Point)))
            RaiseEvent ShowTooltip(Me, args)
            If String.IsNullOrEmpty(args.TooltipText) Then _tip.Hide(Me) Else _tip.Show(args.TooltipText, Me, e.X + 12, e.Y + 18)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _tip.Hide(Me)
            _tipBar = Nothing
        End Sub

        Private ReadOnly Property SeriesList As ChartDataSeriesCollection
            Get
                Return ChartGroups(0).ChartData.SeriesList
            End Get
        End Property

        Private Sub Render(g As Graphics)
            Bars.Clear()
            g.SmoothingMode = SmoothingMode.None
            Dim area As Rectangle = ClientRectangle
            area.Inflate(-6, -6)
            If Header.Visible AndAlso Header.Text <> "" Then area = DrawTitle(g, Header, area, True)
            If Footer.Visible AndAlso Footer.Text <> "" Then area = DrawTitle(g, Footer, area, False)
            If Not ChartArea.Visible Then Return
            Dim series As List(Of ChartDataSeries) = SeriesList.List
            If Legend.Visible AndAlso series.Count > 0 Then area = DrawLegend(g, series, area)
            Dim labels As List(Of ValueLabel) = ChartArea.AxisX.ValueLabels.List

            ' Value ranges: X from the points and the labels, Y from 0 to a rounded maximum.
            Dim xMin As Double = Double.MaxValue, xMax As Double = Double.MinValue, yMax As Double = 0, yMin As Double = 0
            For Each s As ChartDataSeries In series
                For i As Integer = 0 To s.X.Length - 1
                    If s.X(i) Is Nothing OrElse s.Y(i) Is Nothing Then Continue For
                    xMin = Math.Min(xMin, Convert.ToDouble(s.X(i))) : xMax = Math.Max(xMax, Convert.ToDouble(s.X(i)))
                    yMax = Math.Max(yMax, Convert.ToDouble(s.Y(i))) : yMin = Math.Min(yMin, Convert.ToDouble(s.Y(i)))
                Next
            Next
            For Each l As ValueLabel In labels
                xMin = Math.Min(xMin, l.NumericValue) : xMax = Math.Max(xMax, l.NumericValue)
            Next
            If xMin > xMax Then xMin = 1 : xMax = 1
            Dim stepY As Double = NiceStep(Math.Max(yMax - yMin, 1) / 5)
            yMax = Math.Ceiling(yMax / stepY) * stepY : yMin = Math.Floor(yMin / stepY) * stepY
            If yMax = yMin Then yMax = yMin + stepY

            Dim font As Font = Me.Font
            Dim yLabelWidth As Integer = 0
            For v As Double = yMin To yMax + stepY / 2 Step stepY
                yLabelWidth = Math.Max(yLabelWidth, CInt(g.MeasureString(v.ToString("N0"), font).Width))
            Next
            Dim lineH As Integer = font.Height
            Dim plot As New Rectangle(area.Left + yLabelWidth + 6, area.Top + lineH \ 2, area.Width - yLabelWidth - 12, area.Height - lineH * 2)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim xLo As Double = xMin - 0.5, xHi As Double = xMax + 0.5
            Dim px As Func(Of Double, Integer) = Function(v As Double) plot.Left + CInt((v - xLo) / (xHi - xLo) * plot.Width)
            Dim py As Func(Of Double, Integer) = Function(v As Double) plot.Bottom - CInt((v - yMin) / (yMax - yMin) * plot.Height)

            Using grid As New Pen(Color.Gainsboro), axis As New Pen(ForeColor), text As New SolidBrush(ForeColor)
                Dim right As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                For v As Double = yMin To yMax + stepY / 2 Step stepY
                    Dim y As Integer = py(v)
                    g.DrawLine(grid, plot.Left, y, plot.Right, y)
                    g.DrawString(v.ToString("N0"), font, text, New RectangleF(area.Left, y - lineH, yLabelWidth + 2, lineH * 2), right)
                Next
                Dim center As New StringFormat With {.Alignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                Dim slot As Integer = Math.Max(1, CInt(plot.Width / (xHi - xLo)))
                For Each l As ValueLabel In labels
                    g.DrawString(l.Text, font, text, New RectangleF(px(l.NumericValue) - slot \ 2, plot.Bottom + 3, slot, lineH * 2), center)
                Next

                Dim n As Integer = Math.Max(1, series.Count)
                Dim barW As Integer = Math.Max(1, CInt(slot * 0.7 / n))
                For si As Integer = 0 To series.Count - 1
                    Dim s As ChartDataSeries = series(si)
                    For i As Integer = 0 To s.X.Length - 1
                        If s.X(i) Is Nothing OrElse s.Y(i) Is Nothing Then Continue For
                        Dim left As Integer = px(Convert.ToDouble(s.X(i))) - barW * n \ 2 + si * barW
                        Dim top As Integer = py(Math.Max(0, Convert.ToDouble(s.Y(i)))), bottom As Integer = py(Math.Min(0, Convert.ToDouble(s.Y(i))))
                        Dim r As New Rectangle(left, top, barW, Math.Max(1, bottom - top))
                        Using b As New LinearGradientBrush(New Rectangle(r.Left, r.Top - 1, r.Width, r.Height + 2), s.FillStyle.Color1, s.FillStyle.Color2, LinearGradientMode.Vertical)
                            g.FillRectangle(b, r)
                        End Using
                        g.DrawRectangle(Pens.DimGray, r.Left, r.Top, r.Width - 1, r.Height - 1)
                        Bars.Add(New Bar With {.Series = si, .Point = i, .Bounds = r})
                    Next
                Next
                g.DrawLine(axis, plot.Left, plot.Top, plot.Left, plot.Bottom)
                g.DrawLine(axis, plot.Left, py(0), plot.Right, py(0))
            End Using
        End Sub

        Private Shared Function NiceStep(raw As Double) As Double
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each m As Double In {1, 2, 5, 10}
                If raw <= m * mag Then Return Math.Max(1, m * mag)
            Next
            Return Math.Max(1, 10 * mag)
        End Function

        Private Function DrawTitle(g As Graphics, t As Title, area As Rectangle, top As Boolean) As Rectangle
            Dim h As Integer = CInt(g.MeasureString(t.Text, t.Style.Font, area.Width).Height) + 4
            Dim r As New Rectangle(area.Left, If(top, area.Top, area.Bottom - h), area.Width, h)
            Using b As New SolidBrush(ForeColor)
                g.DrawString(t.Text, t.Style.Font, b, r, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            End Using
            Return New Rectangle(area.Left, If(top, area.Top + h, area.Top), area.Width, area.Height - h)
        End Function

        Private Function DrawLegend(g As Graphics, series As List(Of ChartDataSeries), area As Rectangle) As Rectangle
            Dim w As Integer = 0
            For Each s As ChartDataSeries In series
                w = Math.Max(w, CInt(g.MeasureString(s.Label, Font).Width))
            Next
            w += 24
            Dim y As Integer = area.Top + (area.Height - series.Count * (Font.Height + 4)) \ 2
            Using text As New SolidBrush(ForeColor)
                For Each s As ChartDataSeries In series
                    Using b As New SolidBrush(s.FillStyle.Color1)
                        g.FillRectangle(b, area.Right - w, y + 2, 12, Font.Height - 4)
                    End Using
                    g.DrawString(s.Label, Font, text, area.Right - w + 16, y)
                    y += Font.Height + 4
                Next
            End Using
            Return New Rectangle(area.Left, area.Top, area.Width - w - 6, area.Height)
        End Function

    End Class

End Namespace
