' Stand-in for the ComponentOne C1TrueDBGrid control, written for this project: the plain types
' (styles, value items, designer settings, enums, event arguments) used by CompareStepsControl2.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.Win.C1TrueDBGrid

    Public Enum VisualStyle
        Office2007Blue
        Office2007Black
        Office2007Silver
    End Enum

    Public Enum AlignHorzEnum
        Center
    End Enum

    Public Enum ForeGroundPicturePositionEnum
        LeftOfText
    End Enum

    Public Enum LineStyleEnum
        [Single]
    End Enum

    Public Enum RowSizingEnum
        AllRows
    End Enum

    Public Class Style
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font = Control.DefaultFont
        Public ReadOnly Property Padding As New Margins(0, 0, 0, 0)
        Public Property HorizontalAlignment As AlignHorzEnum
        Public Property ForeGroundPicturePosition As ForeGroundPicturePositionEnum
    End Class

    Public Class GridLines
        Public Property Color As Color
        Public Property Style As LineStyleEnum
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class PrintInfo
        Public Property PageSettings As PageSettings
    End Class

    Public Class ValueItem
        Friend ReadOnly Value As Object
        Friend ReadOnly DisplayValue As Object

        Public Sub New(value As Object, displayValue As Object)
            Me.Value = value
            Me.DisplayValue = displayValue
        End Sub
    End Class

    Public Class ValueItems
        Public ReadOnly Property Values As New System.Collections.ObjectModel.Collection(Of ValueItem)
        Public Property Translate As Boolean
        Public Property CycleOnClick As Boolean
        Public Property Validate As Boolean

        Friend Function IndexOf(value As Object) As Integer
            Dim s As String = If(value Is Nothing, "", value.ToString())
            For i As Integer = 0 To Values.Count - 1
                If Values(i).Value IsNot Nothing AndAlso Values(i).Value.ToString() = s Then Return i
            Next
            Return -1
        End Function

        Friend Function FindText(text As Object) As ValueItem
            Dim s As String = If(text Is Nothing, "", text.ToString())
            For Each v As ValueItem In Values
                If v.DisplayValue IsNot Nothing AndAlso v.DisplayValue.ToString() = s Then Return v
            Next
            Return Nothing
        End Function
    End Class

    Public Class ColEventArgs
        Inherits EventArgs
    End Class

    Public Class FetchCellStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As C1DisplayColumn
        Public ReadOnly Property CellStyle As Style

        Friend Sub New(row As Integer, column As C1DisplayColumn, cellStyle As Style)
            Me.Row = row
            Me.Column = column
            Me.CellStyle = cellStyle
        End Sub
    End Class

    Public Class FetchRowStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property CellStyle As Style

        Friend Sub New(row As Integer, cellStyle As Style)
            Me.Row = row
            Me.CellStyle = cellStyle
        End Sub
    End Class

    Public Delegate Sub ColEventHandler(sender As Object, e As ColEventArgs)
    Public Delegate Sub FetchCellStyleEventHandler(sender As Object, e As FetchCellStyleEventArgs)
    Public Delegate Sub FetchRowStyleEventHandler(sender As Object, e As FetchRowStyleEventArgs)

End Namespace
