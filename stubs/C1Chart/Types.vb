' Stand-in for the ComponentOne C1Chart control, written for this project: the chart model (groups,
' series, data arrays, axes, value labels, titles, legend) and the enums used by ucCompareResults.
Namespace C1.Win.C1Chart

    Public Enum ColorGeneration
        ColorSchemePastel
    End Enum

    Public Enum AnnotationMethodEnum
        ValueLabels
    End Enum

    Public Enum FormatEnum
        Numeric
    End Enum

    Public Enum CoordinateFocusEnum
        YCoord
    End Enum

    Public Enum FillTypeEnum
        Gradient
    End Enum

    Public Enum HatchStyleEnum
        DarkVertical
    End Enum

    Public Enum GradientStyleEnum
        Vertical
    End Enum

    Public Enum SeriesDisplayEnum
        Show
    End Enum

    Public Class ChartStyle
        Public Property Font As Font = Control.DefaultFont
    End Class

    Public Class Title
        Private ReadOnly _owner As Control
        Private _text As String = ""
        Private _visible As Boolean = True

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public ReadOnly Property Style As New ChartStyle

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class Legend
        Private ReadOnly _owner As Control
        Private _visible As Boolean

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class ChartToolTip
        Public Property Enabled As Boolean
    End Class

    Public Class Area
        Private ReadOnly _owner As Control
        Private _visible As Boolean = True

        Friend Sub New(owner As Control)
            _owner = owner
            AxisX = New Axis(owner)
            AxisY = New Axis(owner)
        End Sub

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class Axis
        Friend Sub New(owner As Control)
            ValueLabels = New ValueLabelsCollection(owner)
        End Sub

        Public ReadOnly Property ValueLabels As ValueLabelsCollection
        Public Property Text As String
        Public Property AnnoFormat As FormatEnum
        Public Property AnnoMethod As AnnotationMethodEnum
        Public Property AutoMinor As Boolean
    End Class

    Public Class ValueLabel
        Friend ReadOnly NumericValue As Double
        Private ReadOnly _text As String

        Friend Sub New(value As Double, text As String)
            NumericValue = value
            _text = text
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return _text
            End Get
        End Property
    End Class

    Public Class ValueLabelsCollection
        Private ReadOnly _owner As Control
        Friend ReadOnly List As New List(Of ValueLabel)

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ValueLabel
            Get
                Return List(index)
            End Get
        End Property

        Public Function Add(value As Double, text As String) As ValueLabel
            Dim label As New ValueLabel(value, text)
            List.Add(label)
            _owner.Invalidate()
            Return label
        End Function

        Public Sub Clear()
            List.Clear()
            _owner.Invalidate()
        End Sub
    End Class

    Public Class ChartFillStyle
        Public Property Color1 As Color
        Public Property Color2 As Color
        Public Property FillType As FillTypeEnum
        Public Property HatchStyle As HatchStyleEnum
        Public Property GradientStyle As GradientStyleEnum
    End Class

    ' X, Y and PointData of a series share one length, set through PointData.Length.
    Public Class ChartDataArray
        Private ReadOnly _series As ChartDataSeries
        Friend Values As Object() = {}

        Friend Sub New(series As ChartDataSeries)
            _series = series
        End Sub

        Default Public Property Item(index As Integer) As Object
            Get
                Return Values(index)
            End Get
            Set(value As Object)
                Values(index) = value
                _series.Owner.Invalidate()
            End Set
        End Property

        Public Property Length As Integer
            Get
                Return Values.Length
            End Get
            Set(value As Integer)
                _series.SetLength(value)
            End Set
        End Property
    End Class

    Public Class ChartDataSeries
        Friend ReadOnly Owner As Control

        Friend Sub New(owner As Control, color As Color)
            Me.Owner = owner
            X = New ChartDataArray(Me)
            Y = New ChartDataArray(Me)
            PointData = New ChartDataArray(Me)
            FillStyle.Color1 = color
            FillStyle.Color2 = color
        End Sub

        Public ReadOnly Property X As ChartDataArray
        Public ReadOnly Property Y As ChartDataArray
        Public ReadOnly Property PointData As ChartDataArray
        Public ReadOnly Property FillStyle As New ChartFillStyle
        Public Property Label As String = ""
        Public Property Display As SeriesDisplayEnum

        Friend Sub SetLength(n As Integer)
            For Each a As ChartDataArray In {X, Y, PointData}
                Array.Resize(a.Values, n)
            Next
            Owner.Invalidate()
        End Sub
    End Class

    Public Class ChartDataSeriesCollection
        Implements IEnumerable

        Private Shared ReadOnly Pastel As Color() = {Color.FromArgb(174, 198, 232), Color.FromArgb(255, 187, 120),
            Color.FromArgb(152, 223, 138), Color.FromArgb(255, 152, 150), Color.FromArgb(197, 176, 213)}
        Private ReadOnly _owner As Control
        Friend ReadOnly List As New List(Of ChartDataSeries)

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ChartDataSeries
            Get
                Return List(index)
            End Get
        End Property

        Public Function AddNewSeries() As ChartDataSeries
            Dim s As New ChartDataSeries(_owner, Pastel(List.Count Mod Pastel.Length))
            List.Add(s)
            _owner.Invalidate()
            Return s
        End Function

        Public Sub Clear()
            List.Clear()
            _owner.Invalidate()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class ChartData
        Friend Sub New(owner As Control)
            SeriesList = New ChartDataSeriesCollection(owner)
        End Sub

        Public ReadOnly Property SeriesList As ChartDataSeriesCollection
    End Class

    Public Class ChartGroup
        Private ReadOnly _owner As C1Chart

        Friend Sub New(owner As C1Chart)
            _owner = owner
            ChartData = New ChartData(owner)
        End Sub

        Public ReadOnly Property ChartData As ChartData

        ' Finds the bar nearest to (x, y): series and point get its indexes, distance its distance
        ' in pixels (0 when the point is on the bar). Returns False when no bar is drawn.
        Public Function CoordToDataIndex(x As Integer, y As Integer, focus As CoordinateFocusEnum,
                ByRef series As Integer, ByRef point As Integer, ByRef distance As Integer) As Boolean
            series = -1 : point = -1 : distance = Integer.MaxValue
            For Each bar As C1Chart.Bar In _owner.Bars
                Dim r As Rectangle = bar.Bounds
                Dim d As Integer = Math.Max(0, Math.Max(r.Left - x, x - r.Right + 1)) + Math.Max(0, Math.Max(r.Top - y, y - r.Bottom + 1))
                If d < distance Then
                    series = bar.Series : point = bar.Point : distance = d
                End If
            Next
            Return series >= 0
        End Function
    End Class

    Public Class ChartGroups
        Private ReadOnly _groups As ChartGroup()

        Friend Sub New(owner As C1Chart)
            _groups = {New ChartGroup(owner)}
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ChartGroup
            Get
                Return _groups(index)
            End Get
        End Property
    End Class

    Public Class ShowTooltipEventArgs
        Inherits EventArgs

        Friend Sub New(group As Integer, series As Integer, point As Integer, text As String)
            GroupIndex = group
            SeriesIndex = series
            PointIndex = point
            TooltipText = text
        End Sub

        Public ReadOnly Property GroupIndex As Integer
        Public ReadOnly Property SeriesIndex As Integer
        Public ReadOnly Property PointIndex As Integer
        Public Property TooltipText As String
    End Class

    Public Delegate Sub ShowTooltipEventHandler(sender As Object, e As ShowTooltipEventArgs)

End Namespace
