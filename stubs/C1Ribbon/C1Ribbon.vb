' Stand-in for the ComponentOne C1Ribbon control (C1.Win.C1Ribbon.C1Ribbon), written for this
' project: a panel docked on top with a strip of tabs (after the application-menu button) and, for
' the selected tab, its groups as group boxes of real buttons, combos and labels. It is rebuilt
' from the model whenever an item or the selected tab changes.
Imports System.ComponentModel

Namespace C1.Win.C1Ribbon

    Public Class C1Ribbon
        Inherits Panel
        Implements ISupportInitialize, IChangeSink

        Private ReadOnly _strip As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 30, .WrapContents = False}
        Private ReadOnly _body As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
        Private ReadOnly _tips As New ToolTip()
        Private _selected As RibbonTab
        Private _dirty As Boolean
        Private _form As Form

        Public Event SelectedTabChanged As EventHandler

        Public Sub New()
            Tabs = New RibbonTabCollection(Me)
            ApplicationMenu = New RibbonApplicationMenu()
            ApplicationMenu.Owners.Add(Me)
            ConfigToolBar = New RibbonConfigToolBar()
            ConfigToolBar.Owners.Add(Me)
            Dock = DockStyle.Top
            Height = 140
            Controls.Add(_body)
            Controls.Add(_strip)
            _dirty = True
        End Sub

        Public ReadOnly Property Tabs As RibbonTabCollection
        Public ReadOnly Property ApplicationMenu As RibbonApplicationMenu
        Public ReadOnly Property ConfigToolBar As RibbonConfigToolBar
        Public Property QatItemIDs As String = ""
        Public Property VisualStyle As VisualStyle = VisualStyle.Office2010Blue
        Public Property AllowMinimize As Boolean

        Public Property SelectedTab As RibbonTab
            Get
                Return _selected
            End Get
            Set(value As RibbonTab)
                If value Is _selected Then Return
                _selected = value
                RaiseEvent SelectedTabChanged(Me, EventArgs.Empty)
                ChildChanged()
            End Set
        End Property

        ' Keeps a tab selected while there are tabs, and schedules one rebuild for any change.
        Friend Sub ChildChanged() Implements IChangeSink.ChildChanged
            If _selected IsNot Nothing AndAlso Not Tabs.Contains(_selected) Then
                SelectedTab = If(Tabs.Count > 0, Tabs(0), Nothing)
            ElseIf _selected Is Nothing AndAlso Tabs.Count > 0 Then
                SelectedTab = Tabs(0)
            End If
            If _dirty Then Return
            _dirty = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Rebuild))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Dim form = FindForm()
            If form IsNot Nothing AndAlso form IsNot _form Then
                If _form IsNot Nothing Then RemoveHandler _form.KeyDown, AddressOf FormKeyDown
                _form = form
                form.KeyPreview = True
                AddHandler form.KeyDown, AddressOf FormKeyDown
            End If
            If _dirty Then Rebuild()
        End Sub

        ' A key press on the ribbon's form (which previews its controls' keys) that matches an
        ' enabled item's ShortcutKeys clicks that item.
        Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyData = Keys.None Then Return
            Dim item = FindShortcut(ApplicationMenu.LeftPaneItems.Concat(ApplicationMenu.BottomPaneItems).Concat(Tabs.SelectMany(Function(t) t.Groups)), e.KeyData)
            If item Is Nothing Then Return
            e.Handled = True
            item.PerformClick()
        End Sub

        Private Shared Function FindShortcut(items As IEnumerable(Of RibbonItem), keys As Keys) As RibbonItem
            For Each x In items
                If x.ShortcutKeys = keys AndAlso x.Enabled Then Return x
                If x.SubItems IsNot Nothing Then
                    Dim inner = FindShortcut(x.SubItems, keys)
                    If inner IsNot Nothing Then Return inner
                End If
            Next
            Return Nothing
        End Function

        Private Sub Rebuild()
            If IsDisposed OrElse Not _dirty Then Return
            _dirty = False
            SuspendLayout()
            _tips.RemoveAll()
            DisposeChildren(_strip)
            DisposeChildren(_body)

            Dim menuButton As New Button With {.Text = ApplicationMenu.Text & " " & ChrW(&H25BE), .AutoSize = True, .Margin = New Padding(2)}
            AddHandler menuButton.Click, Sub() ShowApplicationMenu(menuButton)
            _strip.Controls.Add(menuButton)
            For Each t In Tabs
                Dim tab = t
                Dim b As New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .Checked = tab Is _selected, .Text = tab.Text, .AutoSize = True, .MinimumSize = New Size(60, 24), .Margin = New Padding(2)}
                If tab Is _selected Then
                    b.Font = New Font(b.Font, FontStyle.Bold)
                    b.BackColor = Color.LightSteelBlue
                End If
                AddHandler b.Click, Sub() SelectedTab = tab
                _strip.Controls.Add(b)
            Next
            Dim config = Build(ConfigToolBar, _tips, 20)
            If config IsNot Nothing Then _strip.Controls.Add(config)

            If _selected IsNot Nothing Then
                For Each g In _selected.Groups
                    If Not g.Visible Then Continue For
                    Dim box As New GroupBox With {.Text = g.Text, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Enabled = g.Enabled, .Margin = New Padding(2)}
                    Dim row As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Location = New Point(4, 16)}
                    For Each item In g.Items
                        Dim c = Build(item, _tips, 60)
                        If c IsNot Nothing Then row.Controls.Add(c)
                    Next
                    box.Controls.Add(row)
                    _body.Controls.Add(box)
                Next
            End If
            ResumeLayout(True)
        End Sub

        Private Sub ShowApplicationMenu(anchor As Control)
            Dim m As New ContextMenuStrip
            m.Items.AddRange(MenuItems(ApplicationMenu.LeftPaneItems))
            If ApplicationMenu.BottomPaneItems.Count > 0 Then
                m.Items.Add(New ToolStripSeparator())
                m.Items.AddRange(MenuItems(ApplicationMenu.BottomPaneItems))
            End If
            AddHandler m.Closed, Sub() m.BeginInvoke(New MethodInvoker(AddressOf m.Dispose))
            m.Show(anchor, New Point(0, anchor.Height))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tips.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class C1StatusBar
        Inherits Panel
        Implements ISupportInitialize, IChangeSink

        Private ReadOnly _left As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
        Private ReadOnly _right As New FlowLayoutPanel With {.Dock = DockStyle.Right, .WrapContents = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Private ReadOnly _tips As New ToolTip()
        Private _dirty As Boolean

        Public Sub New()
            LeftPaneItems = New RibbonItemCollection(Me)
            RightPaneItems = New RibbonItemCollection(Me)
            Dock = DockStyle.Bottom
            Height = 28
            BorderStyle = BorderStyle.FixedSingle
            Controls.Add(_left)
            Controls.Add(_right)
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
        Public ReadOnly Property RightPaneItems As RibbonItemCollection
        Public Property VisualStyle As VisualStyle = VisualStyle.Office2010Blue

        Friend Sub ChildChanged() Implements IChangeSink.ChildChanged
            If _dirty Then Return
            _dirty = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Rebuild))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If _dirty Then Rebuild()
        End Sub

        Private Sub Rebuild()
            If IsDisposed OrElse Not _dirty Then Return
            _dirty = False
            SuspendLayout()
            _tips.RemoveAll()
            DisposeChildren(_left)
            DisposeChildren(_right)
            For Each item In LeftPaneItems
                Dim c = Build(item, _tips, 20)
                If c IsNot Nothing Then _left.Controls.Add(c)
            Next
            For Each item In RightPaneItems
                Dim c = Build(item, _tips, 20)
                If c IsNot Nothing Then _right.Controls.Add(c)
            Next
            ResumeLayout(True)
        End Sub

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
