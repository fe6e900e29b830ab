' Stand-in for the ComponentOne C1TopicBar control (C1.Win.C1Command), written for this project: a
' scrolling panel that shows each page as a bold title followed by its links. Clicking a link
' raises LinkClick with the page and the link. It is rebuilt whenever a page or link changes.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum C1AnimationEnum
        Off
    End Enum

    Public Class C1TopicBarClickEventArgs
        Inherits EventArgs

        Friend Sub New(page As C1TopicPage, link As C1TopicLink)
            Me.Page = page
            Me.Link = link
        End Sub

        Public ReadOnly Property Page As C1TopicPage
        Public ReadOnly Property Link As C1TopicLink
    End Class

    Public Class C1TopicLink
        Friend Page As C1TopicPage
        Friend ReadOnly Description As String
        Private _imageIndex As Integer

        Public Sub New(text As String, description As String, imageIndex As Integer, tag As Object)
            Me.Text = text
            Me.Description = description
            _imageIndex = imageIndex
            Me.Tag = tag
        End Sub

        Public ReadOnly Property Text As String
        Public ReadOnly Property Tag As Object

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                Page?.Changed()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Page Is Nothing, -1, Page.Links.IndexOf(Me))
            End Get
        End Property
    End Class

    Public Class C1TopicLinkCollection
        Inherits Collection(Of C1TopicLink)

        Private ReadOnly _page As C1TopicPage

        Friend Sub New(page As C1TopicPage)
            _page = page
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As C1TopicLink)
            MyBase.InsertItem(index, item)
            item.Page = _page
            _page.Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As C1TopicLink)
            MyBase.SetItem(index, item)
            item.Page = _page
            _page.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _page.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _page.Changed()
        End Sub
    End Class

    Public Class C1TopicPage
        Friend Bar As C1TopicBar
        Friend ReadOnly Text As String, ToolTip As String, ImageIndex As Integer
        Private _imageList As ImageList

        Public Sub New(text As String, toolTip As String, imageIndex As Integer)
            Me.Text = text
            Me.ToolTip = toolTip
            Me.ImageIndex = imageIndex
            Links = New C1TopicLinkCollection(Me)
        End Sub

        Public ReadOnly Property Links As C1TopicLinkCollection

        Public Property ImageList As ImageList
            Get
                Return _imageList
            End Get
            Set(value As ImageList)
                _imageList = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Bar Is Nothing, -1, Bar.Pages.IndexOf(Me))
            End Get
        End Property

        Friend Sub Changed()
            Bar?.MarkDirty()
        End Sub
    End Class

    Public Class C1TopicPageCollection
        Inherits Collection(Of C1TopicPage)

        Private ReadOnly _bar As C1TopicBar

        Friend Sub New(bar As C1TopicBar)
            _bar = bar
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As C1TopicPage)
            MyBase.InsertItem(index, item)
            item.Bar = _bar
            _bar.MarkDirty()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As C1TopicPage)
            MyBase.SetItem(index, item)
            item.Bar = _bar
            _bar.MarkDirty()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _bar.MarkDirty()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _bar.MarkDirty()
        End Sub
    End Class

    Public Class C1TopicBar
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        Private ReadOnly _tips As New ToolTip()
        Private _imageList As ImageList
        Private _dirty As Boolean

        Public Event LinkClick(sender As Object, e As C1TopicBarClickEventArgs)

        Public Sub New()
            Pages = New C1TopicPageCollection(Me)
            Controls.Add(_flow)
        End Sub

        Public ReadOnly Property Pages As C1TopicPageCollection
        Public Property Animation As C1AnimationEnum
        Public Property VisualStyle As VisualStyle

        Public Property ImageList As ImageList
            Get
                Return _imageList
            End Get
            Set(value As ImageList)
                _imageList = value
                MarkDirty()
            End Set
        End Property

        Friend Sub MarkDirty()
            If _dirty Then Return
            _dirty = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Rebuild))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If _dirty Then Rebuild()
        End Sub

        Private Shared Function ImageAt(list As ImageList, index As Integer) As Image
            If list Is Nothing OrElse index < 0 OrElse index >= list.Images.Count Then Return Nothing
            Return list.Images(index)
        End Function

        Private Sub Rebuild()
            If IsDisposed OrElse Not _dirty Then Return
            _dirty = False
            _flow.SuspendLayout()
            _tips.RemoveAll()
            For Each c In _flow.Controls.Cast(Of Control)().ToArray()
                c.Dispose()
            Next
            For Each pg In Pages
                Dim title = Row(ImageAt(_imageList, pg.ImageIndex), New Label With {.Text = pg.Text, .AutoSize = True, .Font = New Font(Font, FontStyle.Bold)})
                title.Margin = New Padding(3, 8, 3, 2)
                _tips.SetToolTip(title, pg.ToolTip)
                _flow.Controls.Add(title)
                For Each lk In pg.Links
                    Dim page = pg, link = lk
                    Dim label As New LinkLabel With {.Text = link.Text, .AutoSize = True}
                    AddHandler label.LinkClicked, Sub() RaiseEvent LinkClick(Me, New C1TopicBarClickEventArgs(page, link))
                    _tips.SetToolTip(label, link.Description)
                    _flow.Controls.Add(Row(ImageAt(If(pg.ImageList, _imageList), link.ImageIndex), label))
                Next
            Next
            _flow.ResumeLayout(True)
        End Sub

        Private Shared Function Row(img As Image, c As Control) As Control
            Dim r As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = New Padding(12, 1, 3, 1)}
            r.Controls.Add(New PictureBox With {.Image = img, .Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.Zoom, .Margin = New Padding(0, 1, 4, 0)})
            c.Margin = New Padding(0, 2, 0, 0)
            r.Controls.Add(c)
            Return r
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tips.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
