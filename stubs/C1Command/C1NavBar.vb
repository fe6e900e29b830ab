' Stand-in for the ComponentOne C1NavBar control (C1.Win.C1Command), written for this project: a
' panel with a header (title and collapse button), the selected C1NavBarPanel filling the middle,
' and one button per panel at the bottom. Clicking a button selects its panel.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class C1NavBarButton
        Private ReadOnly _panel As C1NavBarPanel
        Private _text As String = "", _image As Image, _small As Image

        Friend Sub New(panel As C1NavBarPanel)
            _panel = panel
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                _panel.NotifyBar()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _panel.NotifyBar()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _small
            End Get
            Set(value As Image)
                _small = value
                _panel.NotifyBar()
            End Set
        End Property

        Public Property ImageTransparentColor As Color
    End Class

    Public Class C1NavBarPanel
        Inherits Panel

        Public Sub New()
            Button = New C1NavBarButton(Me)
        End Sub

        Public ReadOnly Property Button As C1NavBarButton
        Public Property ID As Integer

        Friend Sub NotifyBar()
            Dim bar = TryCast(Parent, C1NavBar)
            If bar IsNot Nothing Then bar.RefreshBar()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            NotifyBar()
        End Sub
    End Class

    Public Class C1NavBarPanelCollection

        Private ReadOnly _bar As C1NavBar
        Friend ReadOnly List As New List(Of C1NavBarPanel)

        Friend Sub New(bar As C1NavBar)
            _bar = bar
        End Sub

        ' The panel joins the bar's Controls; the bar then lists it here.
        Public Function Add(panel As C1NavBarPanel) As Integer
            _bar.Controls.Add(panel)
            Return List.IndexOf(panel)
        End Function

        Default Public ReadOnly Property Item(index As Integer) As C1NavBarPanel
            Get
                Return List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As C1NavBarPanel
            Get
                Return List.FirstOrDefault(Function(p) p.Name = name)
            End Get
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Clear()
            _bar.ClearPanels()
        End Sub
    End Class

    Public Class C1NavBar
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _header As New Label With {.Dock = DockStyle.Top, .Height = 26, .TextAlign = ContentAlignment.MiddleLeft, .BackColor = SystemColors.ControlDark, .ForeColor = SystemColors.HighlightText}
        Private ReadOnly _collapse As New Button With {.Dock = DockStyle.Right, .Width = 26, .Text = ChrW(&HAB), .FlatStyle = FlatStyle.Flat}
        Private ReadOnly _buttons As New Panel With {.Dock = DockStyle.Bottom}
        Private _selected As Integer = -1
        Private _collapsed As Boolean, _clearing As Boolean
        Private _shown As C1NavBarPanel() = {}
        Private ReadOnly _buttonList As New List(Of CheckBox)

        Public Event ButtonClick As EventHandler
        Public Event SelectedPanelChanged As EventHandler
        Public Event CollapseButtonClick As CancelEventHandler

        Public Sub New()
            Panels = New C1NavBarPanelCollection(Me)
            _header.Font = New Font(Font, FontStyle.Bold)
            _header.Controls.Add(_collapse)
            AddHandler _collapse.Click, AddressOf OnCollapseClick
            Controls.Add(_buttons)
            Controls.Add(_header)
        End Sub

        Public ReadOnly Property Panels As C1NavBarPanelCollection
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public Property AllowCollapse As Boolean = True
        Public Property ShowVerticalTextOnCollapse As Boolean
        Public Property StackButtonCount As Integer

        Public Property SelectedButtonIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= Panels.Count Then Throw New ArgumentOutOfRangeException(NameOf(value))
                If value = _selected Then Return
                _selected = value
                RefreshBar()
                RaiseEvent SelectedPanelChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property SelectedPanel As C1NavBarPanel
            Get
                Return If(_selected < 0, Nothing, Panels(_selected))
            End Get
        End Property

        Public Property Collapsed As Boolean
            Get
                Return _collapsed
            End Get
            Set(value As Boolean)
                _collapsed = value
                RefreshBar()
            End Set
        End Property

        Public Property PanelHeaderFont As Font
            Get
                Return _header.Font
            End Get
            Set(value As Font)
                _header.Font = value
                _header.Height = Math.Max(26, value.Height + 8)
            End Set
        End Property

        Public ReadOnly Property PanelHeaderHeight As Integer
            Get
                Return _header.Height
            End Get
        End Property

        ' The new state is set first, so the handler reads it; a cancel puts it back.
        Private Sub OnCollapseClick(sender As Object, e As EventArgs)
            If Not AllowCollapse Then Return
            Collapsed = Not _collapsed
            Dim args As New CancelEventArgs()
            RaiseEvent CollapseButtonClick(Me, args)
            If args.Cancel Then Collapsed = Not _collapsed
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, C1NavBarPanel)
            If p Is Nothing OrElse Panels.List.Contains(p) Then Return
            Panels.List.Add(p)
            p.Dock = DockStyle.Fill
            p.BringToFront()
            If _selected < 0 Then SelectedButtonIndex = 0 Else RefreshBar()
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim p = TryCast(e.Control, C1NavBarPanel)
            If p Is Nothing OrElse Not Panels.List.Contains(p) Then Return
            Dim wasSelected = p Is SelectedPanel
            Dim oldIndex = _selected
            Panels.List.Remove(p)
            If _clearing Then Return
            If wasSelected Then
                _selected = If(Panels.Count > 0, 0, -1)
                RefreshBar()
                RaiseEvent SelectedPanelChanged(Me, EventArgs.Empty)
            Else
                _selected = If(SelectedPanel Is Nothing, -1, Math.Min(oldIndex, Panels.Count - 1))
                RefreshBar()
            End If
        End Sub

        Friend Sub ClearPanels()
            If Panels.Count = 0 Then Return
            _clearing = True
            Try
                For Each p In Panels.List.ToArray()
                    Controls.Remove(p)
                Next
            Finally
                _clearing = False
            End Try
            _selected = -1
            RefreshBar()
            RaiseEvent SelectedPanelChanged(Me, EventArgs.Empty)
        End Sub

        ' Shows the selected panel and rebuilds the header and the panel buttons.
        Friend Sub RefreshBar()
            SuspendLayout()
            Dim sel = SelectedPanel
            For Each p In Panels.List
                p.Visible = p Is sel AndAlso Not _collapsed
            Next
            _header.Text = If(sel Is Nothing OrElse _collapsed, "", sel.Button.Text)
            _collapse.Text = If(_collapsed, ChrW(&HBB), ChrW(&HAB))
            _collapse.Visible = AllowCollapse
            ' Buttons are made again only when the panels change, never inside their own click.
            If Not _shown.SequenceEqual(Panels.List) Then
                For Each c In _buttonList
                    c.Dispose()
                Next
                _buttonList.Clear()
                _shown = Panels.List.ToArray()
                For i = 0 To _shown.Length - 1
                    Dim index = i
                    Dim b As New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .Dock = DockStyle.Top, .Height = 28,
                        .TextImageRelation = TextImageRelation.ImageBeforeText, .ImageAlign = ContentAlignment.MiddleLeft, .TextAlign = ContentAlignment.MiddleLeft}
                    AddHandler b.Click, Sub()
                                            SelectedButtonIndex = index
                                            RaiseEvent ButtonClick(Me, EventArgs.Empty)
                                        End Sub
                    _buttonList.Add(b)
                Next
                For i = _buttonList.Count - 1 To 0 Step -1
                    _buttons.Controls.Add(_buttonList(i))
                Next
            End If
            For i = 0 To _buttonList.Count - 1
                Dim p = _shown(i)
                With _buttonList(i)
                    .Checked = p Is sel
                    .Text = If(_collapsed, "", p.Button.Text)
                    .Image = If(p.Button.SmallImage, p.Button.Image)
                    .Enabled = p.Enabled
                End With
            Next
            _buttons.Height = Panels.Count * 28
            ResumeLayout(True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
