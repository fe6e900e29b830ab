' Stand-in for the ComponentOne C1DockingTab control (C1.Win.C1Command), written for this project:
' a TabControl whose tabs draw the page image and a close box. A click on the close box selects
' the page, raises TabPageClosing, and unless cancelled removes and disposes the page.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum VisualStyle
        Office2007Blue
        Office2007Black
        Office2007Silver
        Office2010Blue
        Office2010Black
        Office2010Silver
    End Enum

    Public Enum TabStyleEnum
        Office2007
        Office2010
    End Enum

    Public Enum TabSizeModeEnum
        Fit
    End Enum

    Public Enum CloseBoxPositionEnum
        AllPages
    End Enum

    Public Class TabPageCancelEventArgs
        Inherits CancelEventArgs
        Public Property TabPage As C1DockingTabPage
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        Private _image As Image

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property
    End Class

    Public Class C1DockingTabPageCollection
        Implements IEnumerable

        Private ReadOnly _pages As TabControl.TabPageCollection

        Friend Sub New(pages As TabControl.TabPageCollection)
            _pages = pages
        End Sub

        Public Function Add(page As C1DockingTabPage) As Integer
            _pages.Add(page)
            Return _pages.Count - 1
        End Function

        Default Public ReadOnly Property Item(index As Integer) As C1DockingTabPage
            Get
                Return DirectCast(_pages(index), C1DockingTabPage)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _pages.Count
            End Get
        End Property

        Public Sub Clear()
            _pages.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _pages.Cast(Of C1DockingTabPage)().ToList().GetEnumerator()
        End Function
    End Class

    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        Private _selectionRaised As Boolean

        Public Event TabPageClosing(sender As Object, e As TabPageCancelEventArgs)

        Public Sub New()
            TabPages = New C1DockingTabPageCollection(MyBase.TabPages)
            DrawMode = TabDrawMode.OwnerDrawFixed
            Padding = New Point(22, 4)
        End Sub

        Public Shadows ReadOnly Property TabPages As C1DockingTabPageCollection

        Public Shadows Property SelectedTab As C1DockingTabPage
            Get
                Return TryCast(MyBase.SelectedTab, C1DockingTabPage)
            End Get
            Set(value As C1DockingTabPage)
                MyBase.SelectedTab = value
            End Set
        End Property

        Public Property CanCloseTabs As Boolean
        Public Property CanMoveTabs As Boolean
        Public Property CanAutoHide As Boolean
        Public Property BorderStyle As BorderStyle
        Public Property CloseBox As CloseBoxPositionEnum
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public Property ShowTabList As Boolean
        Public Property SelectedTabBold As Boolean
        Public Property ShowCaption As Boolean

        Private Shared Function CloseRect(tab As Rectangle) As Rectangle
            Return New Rectangle(tab.Right - 15, tab.Top + (tab.Height - 9) \ 2, 9, 9)
        End Function

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            If e.Index < 0 OrElse e.Index >= MyBase.TabPages.Count Then Return
            Dim page = MyBase.TabPages(e.Index)
            Dim r = GetTabRect(e.Index)
            e.Graphics.FillRectangle(If(e.Index = SelectedIndex, SystemBrushes.Window, SystemBrushes.Control), r)
            Dim x = r.Left + 4
            Dim img = TryCast(page, C1DockingTabPage)?.Image
            If img IsNot Nothing Then
                e.Graphics.DrawImage(img, x, r.Top + (r.Height - 16) \ 2, 16, 16)
                x += 18
            End If
            TextRenderer.DrawText(e.Graphics, page.Text, Font, New Rectangle(x, r.Top, r.Right - x - 16, r.Height), SystemColors.ControlText,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            If CanCloseTabs Then
                Dim c = CloseRect(r)
                e.Graphics.DrawLine(SystemPens.ControlDarkDark, c.Left, c.Top, c.Right, c.Bottom)
                e.Graphics.DrawLine(SystemPens.ControlDarkDark, c.Left, c.Bottom, c.Right, c.Top)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not CanCloseTabs OrElse e.Button <> MouseButtons.Left Then Return
            For i = 0 To MyBase.TabPages.Count - 1
                Dim c = CloseRect(GetTabRect(i))
                c.Inflate(3, 3)
                If c.Contains(e.Location) Then
                    ClosePage(MyBase.TabPages(i))
                    Return
                End If
            Next
        End Sub

        ' A neighbour is selected before the page goes, so the page removed is never the selected
        ' one (Mono then leaves the next page hidden).
        Private Sub ClosePage(page As TabPage)
            MyBase.SelectedTab = page
            Dim args As New TabPageCancelEventArgs() With {.TabPage = TryCast(page, C1DockingTabPage)}
            RaiseEvent TabPageClosing(Me, args)
            If args.Cancel Then Return
            Dim i = MyBase.TabPages.IndexOf(page)
            If MyBase.TabPages.Count > 1 Then MyBase.SelectedIndex = If(i < MyBase.TabPages.Count - 1, i + 1, i - 1)
            _selectionRaised = False
            MyBase.TabPages.Remove(page)
            page.Dispose()
            If Not _selectionRaised Then OnSelectedIndexChanged(EventArgs.Empty)
            Invalidate()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            _selectionRaised = True
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public Property Owner As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
