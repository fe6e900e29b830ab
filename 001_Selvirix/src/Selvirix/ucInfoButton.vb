' A WinForms user control that shows an image, a title and a description, and switches between a
' compact and an expanded height. Clicking the control, its title or its image, or pressing Enter,
' raises Active with the control's name and then sets SizeMode to Large. ResetSize sets it back to
' Small. Each real change of SizeMode runs Resize_Begin, which swaps the colors, background and
' picture and animates the height. The Resize handler then lays out the children and lets
' AdjustTextboxSize decide whether the description needs a scroll bar.
Namespace Selvirix
Public Class ucInfoButton
    Public Event Active(ByVal Name As String)

#Region " VARIABLES "
    '--------------------------------------------------------------------------
    Private m_resizing As Boolean = False
    ''' <summary>
    ''' Stays True until the first SizeMode assignment, which records the control's height at that
    ''' moment as the compact height.
    ''' </summary>
    Private m_firstsizing As Boolean = True
    ''' <summary>
    ''' The compact height; the expanded height is always this times m_largeimagefactor.
    ''' </summary>
    Private m_normalHeight As Integer
    Private m_smallImage As Image = Nothing
    Private m_largeImage As Image = Nothing
    Private m_sizemode As SizeModeEnum = SizeModeEnum.Unknown
    ''' <summary>
    ''' A negative width means the image box is kept square, its width following its height in the
    ''' Resize handler.
    ''' </summary>
    Private m_smallimagewidth As Integer = -1
    Private m_largeimagewidth As Integer = -1
    ''' <summary>
    ''' For example, a compact height of 40 with the default factor of 2 gives an expanded height of
    ''' 80.
    ''' </summary>
    Private m_largeimagefactor As Integer = 2
    ''' <summary>
    ''' These initializers run before InitializeComponent, so all three start from the back color
    ''' the instance had at construction.
    ''' </summary>
    Private m_smallbackcolor As Color = Me.BackColor
    Private m_largebackcolor As Color = Me.BackColor
    Private m_highlightbackcolor As Color = Me.BackColor
    Private m_smallbackimage As Image = Nothing
    Private m_largebackimage As Image = Nothing
    Private m_highlightbackimage As Image = Nothing
    '--------------------------------------------------------------------------
#End Region

#Region " ENUMS "
    Public Enum SizeModeEnum
        Small
        Large
        ''' <summary>
        ''' Before the first SizeMode assignment the mode is neither Small nor Large, so the image
        ''' setters only store their value.
        ''' </summary>
        Unknown = -1
    End Enum
#End Region

#Region " SUB NEW "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " EVENTS "
    Private Sub ucInfoButton_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        DescriptionBox.BackColor = Me.BackColor
    End Sub
    Private Sub ucInfoButton_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TabStop = True
        ' This is needed because Resize_Begin leaves the picture alone when the height is
        ' unchanged, which is the case on this first Small assignment.
        ImageBox.Image = m_smallImage
        Me.SizeMode = SizeModeEnum.Small
    End Sub
    Public Property Title() As String
        Get
            Return TitleLabel.Text
        End Get
        Set(ByVal value As String)
            TitleLabel.Text = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return DescriptionBox.Text
        End Get
        Set(ByVal value As String)
            DescriptionBox.Text = value
        End Set
    End Property
    Public Property SmallImage() As Image
        Get
            Return m_smallImage
        End Get
        Set(ByVal value As Image)
            m_smallImage = value
            ' In the other mode the image is only stored, and Resize_Begin shows it when the mode
            ' switches.
            If m_sizemode = SizeModeEnum.Small Then
                ImageBox.Image = value
            End If
        End Set
    End Property
    Public Property LargeImage() As Image
        Get
            Return m_largeImage
        End Get
        Set(ByVal value As Image)
            m_largeImage = value
            If m_sizemode = SizeModeEnum.Large Then
                ImageBox.Image = value
            End If
        End Set
    End Property
    Public Property SizeMode() As SizeModeEnum
        Get
            Return m_sizemode
        End Get
        Set(ByVal value As SizeModeEnum)
            ' The first assignment always runs Resize_Begin, whatever the value. If it is Large,
            ' the current height becomes the compact height and the control grows from it.
            If m_firstsizing Then
                m_sizemode = value
                m_normalHeight = Me.Height
                m_firstsizing = False
                Resize_Begin()
            Else
                ' Repeating the current mode does nothing, so activating an already expanded
                ' control does not replay the animation.
                If m_sizemode = value Then
                    Exit Property
                Else
                    m_sizemode = value
                    Resize_Begin()
                End If
            End If
        End Set
    End Property
    Public Property SmallImageWidth() As Integer
        Get
            Return m_smallimagewidth
        End Get
        Set(ByVal value As Integer)
            m_smallimagewidth = value
        End Set
    End Property
    Public Property LargeImageWidth() As Integer
        Get
            Return m_largeimagewidth
        End Get
        Set(ByVal value As Integer)
            m_largeimagewidth = value
        End Set
    End Property
    ''' <summary>
    ''' The new value is used from the next mode change onward; the current height is not adjusted.
    ''' </summary>
    Public Property LargeImageMultipler() As Integer
        Get
            Return m_largeimagefactor
        End Get
        Set(ByVal value As Integer)
            m_largeimagefactor = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike LargeBackColor, this is not applied at once. It shows on the next collapse, mouse
    ''' leave or focus loss.
    ''' </summary>
    Public Property SmallBackColor() As Color
        Get
            Return m_smallbackcolor
        End Get
        Set(ByVal value As Color)
            m_smallbackcolor = value
        End Set
    End Property
    Public Property LargeBackColor() As Color
        Get
            Return m_largebackcolor
        End Get
        Set(ByVal value As Color)
            m_largebackcolor = value
            If m_sizemode = SizeModeEnum.Large Then
                Me.BackColor = value
            End If
        End Set
    End Property
    Public Property HighlightBackColor() As Color
        Get
            Return m_highlightbackcolor
        End Get
        Set(ByVal value As Color)
            m_highlightbackcolor = value
        End Set
    End Property
    Public Property SmallBackImage() As Image
        Get
            Return m_smallbackimage
        End Get
        Set(ByVal value As Image)
            m_smallbackimage = value
        End Set
    End Property
    Public Property LargeBackImage() As Image
        Get
            Return m_largebackimage
        End Get
        Set(ByVal value As Image)
            m_largebackimage = value
            If m_sizemode = SizeModeEnum.Large Then
                Me.BackgroundImage = value
            End If
        End Set
    End Property
    Public Property HighlightBackImage() As Image
        Get
            Return m_highlightbackimage
        End Get
        Set(ByVal value As Image)
            m_highlightbackimage = value
        End Set
    End Property
    '--------------------------------------------------------------------------
#End Region

#Region " SUBS "

#Region " PUBLIC SUBS "
    '--------------------------------------------------------------------------
    Public Sub ResetSize()
        ' This does nothing if the control is already Small.
        Me.SizeMode = SizeModeEnum.Small
    End Sub
    '--------------------------------------------------------------------------
#End Region

#Region " PRIVATE SUBS "
    '--------------------------------------------------------------------------
    Private Sub Resize_Begin()
        Try
            Dim newheight As Integer
            Dim dif As Integer
            ' Large applies its look before growing. Small sets its back color and picture only
            ' after the loop, so the control keeps the expanded look while it shrinks.
            If m_sizemode = SizeModeEnum.Large Then
                newheight = m_normalHeight * m_largeimagefactor
                DescriptionBox.Visible = True
                Me.BackColor = m_largebackcolor
                Me.BackgroundImage = m_largebackimage
                ImageBox.Image = m_largeImage
            Else
                newheight = m_normalHeight
                DescriptionBox.Visible = False
                Me.BackgroundImage = m_smallbackimage
            End If
            ' Exiting here still runs the Finally block, so m_resizing is cleared.
            If newheight = Me.Height Then Exit Sub
            ' While this flag is set, the Resize handler skips the scroll bar check on each step.
            m_resizing = True
            ' Scroll bars are hidden during the animation and are checked again only at the end,
            ' and only when the description is shown.
            DescriptionBox.ScrollBars = ScrollBars.None
            ' The quotient of / is converted to Integer. Growing from 40 to 80 gives steps of 4,
            ' so ten steps reach 80 and the eleventh is clamped.
            dif = (newheight - Me.Height) / 10
            For i As Integer = 0 To 10 Step 1
                ' The height is clamped to the target when one more step would pass it, in either
                ' direction.
                If dif > 0 And Me.Height + dif > newheight Then
                    Me.Height = newheight
                ElseIf dif < 0 And Me.Height + dif < newheight Then
                    Me.Height = newheight
                Else
                    Me.Height += dif
                End If
                ' Each step blocks the UI thread, so the children are repainted right away instead
                ' of waiting for queued paint messages.
                ImageBox.Invalidate()
                ImageBox.Update()
                TitleLabel.Invalidate()
                TitleLabel.Update()
                If DescriptionBox.Visible Then
                    DescriptionBox.Invalidate()
                    DescriptionBox.Update()
                End If
                ' With eleven steps this adds about 55 ms of pauses, plus the painting time.
                System.Threading.Thread.Sleep(5)
            Next
            If m_sizemode = SizeModeEnum.Small Then
                Me.BackColor = m_smallbackcolor
                ImageBox.Image = m_smallImage
                ImageBox.Invalidate()
                ImageBox.Update()
            End If
            ' One scroll bar check is done here, because the per-step checks in the Resize handler
            ' were skipped.
            If DescriptionBox.Visible Then AdjustTextboxSize()
        Catch ex As Exception
            ' If anything fails, the control jumps straight to the final height, visibility, color
            ' and picture for the target mode.
            If m_sizemode = SizeModeEnum.Small Then
                Me.Height = m_normalHeight
                DescriptionBox.Visible = False
                Me.BackColor = m_smallbackcolor
                ImageBox.Image = m_smallImage
            ElseIf m_sizemode = SizeModeEnum.Large Then
                Me.Height = m_normalHeight * m_largeimagefactor
                DescriptionBox.Visible = True
                Me.BackColor = m_largebackcolor
                ImageBox.Image = m_largeImage
            End If
        Finally
            m_resizing = False
        End Try
    End Sub
    Private Sub AdjustTextboxSize()
        Try
            Dim lines As Integer = 0
            ' Lines returns the text split at line breaks. Each empty paragraph counts as one
            ' line.
            For Each s As String In DescriptionBox.Lines
                If s.Length > 0 Then
                    ' This estimates wrapped lines per paragraph. A 500 px line in a 205 px box
                    ' gives 500 / 205, rounded up to 3.
                    lines += Math.Ceiling(TextRenderer.MeasureText(s, DescriptionBox.Font).Width / DescriptionBox.Width)
                Else
                    lines += 1
                End If
            Next
            ' The threshold is one line's height times the estimated line count, plus 8 px. For
            ' example, a 15 px line and 4 lines give 68, so a 60 px box gets a vertical scroll
            ' bar.
            If DescriptionBox.Height <= ((TextRenderer.MeasureText("XXX", DescriptionBox.Font).Height * lines) + 8) Then
                DescriptionBox.ScrollBars = ScrollBars.Vertical
            Else
                DescriptionBox.ScrollBars = ScrollBars.None
            End If
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------
#End Region

#End Region

#Region " EVENT SUBS "
    '--------------------------------------------------------------------------
    Private Sub ui_ActiveEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Handlers of Active run before the expansion starts, while this control still has its
        ' previous mode.
        RaiseEvent Active(Me.Name)
        Me.SizeMode = SizeModeEnum.Large
    End Sub
    Private Sub ui_GetFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ui_ActiveEvent(Nothing, Nothing)
    End Sub
    Private Sub ui_TitleLabelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TitleLabel.Click
        ui_ActiveEvent(Nothing, Nothing)
    End Sub
    Private Sub ui_ImageBoxClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImageBox.Click
        ui_ActiveEvent(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The highlight applies only when compact; an expanded control keeps its Large colors and
    ''' background.
    ''' </summary>
    Private Sub ucInfoButton_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseHover, ImageBox.MouseHover, TitleLabel.MouseHover
        If m_sizemode = SizeModeEnum.Small Then
            Me.BackColor = m_highlightbackcolor
            Me.BackgroundImage = m_highlightbackimage
        End If
    End Sub
    Private Sub ucInfoButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave, ImageBox.MouseLeave, TitleLabel.MouseLeave
        If m_sizemode = SizeModeEnum.Small Then
            Me.BackColor = m_smallbackcolor
            Me.BackgroundImage = m_smallbackimage
        End If
    End Sub
    Private Sub ucInfoButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' The image box fills the height minus 20 px. Its width follows the mode's fixed
            ' width, or matches the height when that width is negative.
            ImageBox.Height = Me.Height - 20
            If m_sizemode = SizeModeEnum.Large Then
                If m_largeimagewidth < 0 Then
                    ImageBox.Width = ImageBox.Height
                Else
                    ImageBox.Width = m_largeimagewidth
                End If
            Else
                If m_smallimagewidth < 0 Then
                    ImageBox.Width = ImageBox.Height
                Else
                    ImageBox.Width = m_smallimagewidth
                End If
            End If
            ' The title sits 10 px right of the image, and the description is indented 5 px more
            ' and ends 10 px from the control's right edge.
            TitleLabel.Left = ImageBox.Left + ImageBox.Width + 10
            DescriptionBox.Left = TitleLabel.Left + 5
            DescriptionBox.Width = Me.Width - DescriptionBox.Left - 10
            ' This is skipped during the animation, because Resize_Begin does the check once when
            ' the loop ends.
            If (Not m_resizing) And DescriptionBox.Visible Then
                AdjustTextboxSize()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter activates the control the same way a click does; Load sets TabStop so the control can
    ''' take the focus.
    ''' </summary>
    Private Sub ucInfoButton_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter
                ui_ActiveEvent(Nothing, Nothing)
        End Select
    End Sub
    ''' <summary>
    ''' Focus gives the same highlight as hovering, again only when compact.
    ''' </summary>
    Private Sub ucInfoButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If m_sizemode = SizeModeEnum.Small Then
            Me.BackColor = m_highlightbackcolor
            Me.BackgroundImage = m_highlightbackimage
        End If
    End Sub
    Private Sub ucInfoButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' This restores the compact look after the focus leaves; an expanded control is left as it
        ' is.
        If m_sizemode = SizeModeEnum.Small Then
            Me.BackColor = m_smallbackcolor
            Me.BackgroundImage = m_smallbackimage
        End If
    End Sub

    '--------------------------------------------------------------------------
#End Region

End Class
End Namespace
