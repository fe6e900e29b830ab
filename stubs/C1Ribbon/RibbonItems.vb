' Stand-in for the ComponentOne C1Ribbon item model (C1.Win.C1Ribbon), written for this project:
' tabs, groups and items with the members Selvirix calls. Any change is passed up to the hosting
' C1Ribbon or C1StatusBar, which rebuilds what it shows.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.C1Ribbon

    Public Enum TextImageRelation
        ImageBeforeText
        ImageAboveText
    End Enum

    Public Enum RibbonComboBoxStyle
        DropDownList
    End Enum

    ' Saved with XmlSerializer in the settings, so 0 to 7 are all defined.
    Public Enum VisualStyle
        Office2007Black = 0
        Office2007Blue = 1
        Office2007Silver = 2
        Office2010Black = 3
        Office2010Blue = 4
        Office2010Silver = 5
        Windows7 = 6
        Custom = 7
    End Enum

    ' Saved with XmlSerializer in the settings, so 0 to 4 are all defined.
    Public Enum ColoredButton
        [Default] = 0
        Blue = 1
        Green = 2
        Orange = 3
        Red = 4
    End Enum

    Public Class SpinButtonClickEventArgs
        Inherits EventArgs
        Friend Sub New(delta As Integer)
            Me.Delta = delta
        End Sub
        Public ReadOnly Property Delta As Integer
    End Class

    Friend Interface IChangeSink
        Sub ChildChanged()
    End Interface

    Public Class RibbonItem
        Inherits Component
        Implements IChangeSink

        Friend ReadOnly Owners As New List(Of IChangeSink)
        Friend SubItems As RibbonItemCollection
        Private _id As String = "", _name As String, _text As String = "", _toolTip As String = ""
        Private _enabled As Boolean = True, _visible As Boolean = True, _notifying As Boolean
        Private _small As Image, _large As Image, _relation As TextImageRelation

        Public Event Click As EventHandler

        Public Property ID As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property

        ' Where only the ID is set, the Name is the ID.
        Public Property Name As String
            Get
                Return If(_name, _id)
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Public Overridable Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                ChildChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                ChildChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                ChildChanged()
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = value
                ChildChanged()
            End Set
        End Property

        Public Property TextImageRelation As TextImageRelation
            Get
                Return _relation
            End Get
            Set(value As TextImageRelation)
                _relation = value
                ChildChanged()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _small
            End Get
            Set(value As Image)
                _small = value
                ChildChanged()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _large
            End Get
            Set(value As Image)
                _large = value
                ChildChanged()
            End Set
        End Property

        Public Property Description As String = ""
        Public Property ShortcutKeyDisplayString As String = ""
        Public Property ShortcutKeys As Keys
        Public Property CanBeAddedToQat As Boolean = True

        Friend Overridable Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        ' Passes a change up through every collection that holds this item.
        Friend Sub ChildChanged() Implements IChangeSink.ChildChanged
            If _notifying Then Return
            _notifying = True
            Try
                For Each o In Owners.ToArray()
                    o.ChildChanged()
                Next
            Finally
                _notifying = False
            End Try
        End Sub
    End Class

    Public Class RibbonCollectionBase(Of T As RibbonItem)
        Inherits Collection(Of T)
        Implements IChangeSink

        Friend ReadOnly Owner As IChangeSink

        Friend Sub New(owner As IChangeSink)
            Me.Owner = owner
        End Sub

        Public Shadows Function Add(item As T) As Integer
            MyBase.Add(item)
            Return Count - 1
        End Function

        ' Looks up by ID, then by Name, then (as C1 does) inside the toolbars and their toggle
        ' groups that are members; a missing key gives Nothing.
        Default Public Overloads ReadOnly Property Item(id As String) As T
            Get
                For Each x In Me
                    If x.ID = id Then Return x
                Next
                For Each x In Me
                    If x.Name = id Then Return x
                Next
                For Each x In Me
                    If TypeOf x Is RibbonToolBar OrElse TypeOf x Is RibbonToggleGroup Then
                        Dim inner = TryCast(x.SubItems(id), T)
                        If inner IsNot Nothing Then Return inner
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            MyBase.InsertItem(index, item)
            item.Owners.Add(Me)
            ChildChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            Me(index).Owners.Remove(Me)
            MyBase.SetItem(index, item)
            item.Owners.Add(Me)
            ChildChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owners.Remove(Me)
            MyBase.RemoveItem(index)
            ChildChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each x In Me
                x.Owners.Remove(Me)
            Next
            MyBase.ClearItems()
            ChildChanged()
        End Sub

        Friend Sub ChildChanged() Implements IChangeSink.ChildChanged
            If Owner IsNot Nothing Then Owner.ChildChanged()
        End Sub
    End Class

    Public Class RibbonTabCollection
        Inherits RibbonCollectionBase(Of RibbonTab)
        Friend Sub New(owner As IChangeSink)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class RibbonGroupCollection
        Inherits RibbonCollectionBase(Of RibbonGroup)
        Friend Sub New(owner As IChangeSink)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class RibbonItemCollection
        Inherits RibbonCollectionBase(Of RibbonItem)

        Friend Sub New(owner As IChangeSink)
            MyBase.New(owner)
        End Sub

        ' A combo box entry: a RibbonButton showing the text.
        Public Overloads Function Add(text As String) As Integer
            Dim b As New RibbonButton()
            b.Text = text
            Return Add(b)
        End Function

        Public Sub ClearAndDisposeItems()
            Dim old = Me.ToArray()
            Clear()
            For Each x In old
                x.Dispose()
            Next
        End Sub
    End Class

    ' An item that holds other items (group, menus, toolbars, combo box).
    Public MustInherit Class RibbonItemContainer
        Inherits RibbonItem

        Protected Sub New()
            SubItems = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return SubItems
            End Get
        End Property
    End Class

    Public Class RibbonTab
        Inherits RibbonItem

        Public Sub New(text As String)
            Me.Text = text
            Groups = New RibbonGroupCollection(Me)
        End Sub

        Public ReadOnly Property Groups As RibbonGroupCollection

        Public Property Selected As Boolean
            Get
                Dim r = Ribbon()
                Return r IsNot Nothing AndAlso r.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                Dim r = Ribbon()
                If value AndAlso r IsNot Nothing Then r.SelectedTab = Me
            End Set
        End Property

        Private Function Ribbon() As C1Ribbon
            For Each o In Owners
                Dim c = TryCast(o, RibbonTabCollection)
                If c IsNot Nothing AndAlso TypeOf c.Owner Is C1Ribbon Then Return DirectCast(c.Owner, C1Ribbon)
            Next
            Return Nothing
        End Function
    End Class

    Public Class RibbonGroup
        Inherits RibbonItemContainer

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonItem

        Public Sub New()
        End Sub

        Public Sub New(smallImage As Image)
            Me.SmallImage = smallImage
        End Sub

        Public Sub New(text As String, smallImage As Image, largeImage As Image)
            Me.Text = text
            Me.SmallImage = smallImage
            Me.LargeImage = largeImage
        End Sub
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonItem

        Private _pressed As Boolean

        Public Event PressedChanged As EventHandler

        Public Sub New(smallImage As Image)
            Me.SmallImage = smallImage
        End Sub

        ' Pressing one button of a RibbonToggleGroup releases the others in that group.
        Public Property Pressed As Boolean
            Get
                Return _pressed
            End Get
            Set(value As Boolean)
                If value = _pressed Then Return
                _pressed = value
                If value Then
                    Dim grp = ToggleGroup()
                    If grp IsNot Nothing Then
                        For Each other In grp.Items.OfType(Of RibbonToggleButton)().ToArray()
                            If other IsNot Me Then other.Pressed = False
                        Next
                    End If
                End If
                RaiseEvent PressedChanged(Me, EventArgs.Empty)
                ChildChanged()
            End Set
        End Property

        ' A click flips Pressed (raising PressedChanged), then raises Click. In a toggle group that
        ' does not allow all buttons up, the pressed button stays pressed.
        Friend Overrides Sub PerformClick()
            Dim grp = ToggleGroup()
            If Not (_pressed AndAlso grp IsNot Nothing AndAlso Not grp.AllowAllButtonsUp) Then Pressed = Not _pressed
            MyBase.PerformClick()
        End Sub

        Private Function ToggleGroup() As RibbonToggleGroup
            For Each o In Owners
                Dim c = TryCast(o, RibbonItemCollection)
                If c IsNot Nothing AndAlso TypeOf c.Owner Is RibbonToggleGroup Then Return DirectCast(c.Owner, RibbonToggleGroup)
            Next
            Return Nothing
        End Function
    End Class

    Public Class RibbonSplitButton
        Inherits RibbonItemContainer

        Public Sub New(text As String, smallImage As Image, largeImage As Image)
            Me.Text = text
            Me.SmallImage = smallImage
            Me.LargeImage = largeImage
        End Sub
    End Class

    Public Class RibbonMenu
        Inherits RibbonItemContainer
    End Class

    Public Class RibbonToolBar
        Inherits RibbonItemContainer
    End Class

    Public Class RibbonToggleGroup
        Inherits RibbonItemContainer

        Public Property AllowAllButtonsUp As Boolean = True
    End Class

    Public Class RibbonComboBox
        Inherits RibbonItemContainer

        Private _index As Integer = -1, _text As String = ""
        Private _textBox As TextBox

        Public Event SelectedIndexChanged As EventHandler

        Public Property SelectedIndex As Integer
            Get
                If _index >= Items.Count Then _index = -1
                Return _index
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= Items.Count Then Throw New ArgumentOutOfRangeException(NameOf(value))
                If value = SelectedIndex Then Return
                _index = value
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                ChildChanged()
            End Set
        End Property

        Public Property SelectedItem As RibbonItem
            Get
                Return If(SelectedIndex < 0, Nothing, Items(SelectedIndex))
            End Get
            Set(value As RibbonItem)
                SelectedIndex = If(value Is Nothing, -1, Items.IndexOf(value))
            End Set
        End Property

        ' The text of the selected entry; setting it selects the first entry with that text.
        Public Overrides Property Text As String
            Get
                Return If(SelectedIndex < 0, _text, Items(SelectedIndex).Text)
            End Get
            Set(value As String)
                _text = value
                Dim found = Items.FirstOrDefault(Function(x) x.Text = value)
                SelectedIndex = If(found Is Nothing, -1, Items.IndexOf(found))
                ChildChanged()
            End Set
        End Property

        Public ReadOnly Property TextBox As TextBox
            Get
                If _textBox Is Nothing Then _textBox = New TextBox()
                Return _textBox
            End Get
        End Property

        Public Property ForeColorInner As Color
        Public Property DropDownStyle As RibbonComboBoxStyle
        Public Property Label As String = ""
        Public Property TextAreaWidth As Integer
    End Class

    Public Class RibbonNumericBox
        Inherits RibbonItem

        Private _value As Decimal, _isNull As Boolean

        Public Event ValueChanged As EventHandler
        Public Event SpinButtonClick As EventHandler(Of SpinButtonClickEventArgs)

        Public Property Value As Decimal
            Get
                Return _value
            End Get
            Set(value As Decimal)
                If value = _value AndAlso Not _isNull Then Return
                _value = value
                _isNull = False
                ChildChanged()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnSpinButtonClick(e As SpinButtonClickEventArgs)
            RaiseEvent SpinButtonClick(Me, e)
        End Sub

        ' An up (+1) or down (-1) button: SpinButtonClick first, then the value moves within the limits.
        Friend Sub Spin(delta As Integer)
            OnSpinButtonClick(New SpinButtonClickEventArgs(delta))
            Value = Math.Min(Math.Max(If(_isNull, Minimum, _value) + delta, Minimum), Maximum)
        End Sub

        Public Property ValueIsNull As Boolean
            Get
                Return _isNull
            End Get
            Set(value As Boolean)
                If value = _isNull Then Return
                _isNull = value
                ChildChanged()
            End Set
        End Property

        Public Property Minimum As Decimal
        Public Property Maximum As Decimal = 100
        Public Property Label As String = ""
        Public Property TextAreaWidth As Integer
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
    End Class

    Public Class RibbonApplicationMenu
        Inherits RibbonItem

        Public Sub New()
            LeftPaneItems = New RibbonItemCollection(Me)
            BottomPaneItems = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
        Public ReadOnly Property BottomPaneItems As RibbonItemCollection
        Public Property ColoredButton As ColoredButton
        Public Property Win7Look As Boolean
        Public Property DropDownWidth As Integer
    End Class

    Public Class RibbonConfigToolBar
        Inherits RibbonItemContainer
    End Class

    Public Class RibbonQat
        Inherits RibbonItem
    End Class

End Namespace
