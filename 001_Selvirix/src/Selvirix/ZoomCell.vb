' Shows an enlarged snapshot of one flex grid cell in a picture box laid over the grid. While zoom
' is on, a mouse click renders the clicked cell's display style and text into a bitmap, grows its
' rectangle by the zoom factor about the cell's centre, and shows it there. Once shown, the
' overlay follows the current cell as it moves. Escape, the grid losing focus, or turning zoom off
' hides it.
Imports C1.Win.C1FlexGrid

Namespace Selvirix
Public Class ZoomCell
    Inherits PictureBox
    Private grid As C1FlexGrid
    Private _ZoomCellOn As Boolean = False
    ''' <summary>
    ''' Multiple of the cell's size used for the overlay; 1.35 makes it 35% wider and taller.
    ''' </summary>
    Private _ZoomPercentage As Single = 1.35

    Public Sub New(ByVal owner As C1FlexGrid)
        BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        SizeMode = Windows.Forms.PictureBoxSizeMode.StretchImage
        Visible = False

        ' With the grid as parent, Bounds are in grid client coordinates, the same ones
        ' GetCellRect returns.
        Parent = owner
        grid = owner
        AddHandler owner.MouseDown, AddressOf OnGridMouseDown
        AddHandler owner.EnterCell, AddressOf OnGridEnterCell
        AddHandler owner.LostFocus, AddressOf OnGridLostFocus
        AddHandler owner.KeyPress, AddressOf OnGridKeyPress

    End Sub

    Public Property ZoomCellOn() As Boolean
        Get
            Return _ZoomCellOn
        End Get
        Set(ByVal value As Boolean)
            _ZoomCellOn = value
            ' Turning zoom on does not show anything; the overlay first appears on the next click.
            If Not _ZoomCellOn Then Visible = False
        End Set
    End Property

    Public Property ZoomPercentage() As Single
        Get
            Return _ZoomPercentage
        End Get
        Set(ByVal value As Single)
            _ZoomPercentage = value
        End Set
    End Property


    Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not _ZoomCellOn Then Return
        ShowCellZoom(grid.MouseRow, grid.MouseCol)
    End Sub

    Private Sub OnGridEnterCell(ByVal sender As Object, ByVal e As System.EventArgs)
        ' EnterCell never makes the overlay appear; it only moves an overlay that is already
        ' shown.
        If Visible Then 'Update position when moving
            ShowCellZoom(grid.Row, grid.Col)
        End If
    End Sub

    Private Sub OnGridKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Visible And e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then Me.Visible = False
    End Sub

    Private Sub OnGridLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Visible = False
    End Sub

    Private Sub ShowCellZoom(ByVal r As Integer, ByVal c As Integer)
        If Not _ZoomCellOn Then Return
        ' A fixed header row or column hides the overlay instead of zooming it.
        If r < grid.Rows.Fixed Or c < grid.Cols.Fixed Then
            Visible = False
            Return
        End If

        'get r,c bounds
        Dim rc As Rectangle = grid.GetCellRect(r, c)
        Dim style As C1.Win.C1FlexGrid.CellStyle = grid.GetCellStyleDisplay(r, c)

        'Create image of cell
        If Image IsNot Nothing Then Image.Dispose()
        ' The earlier bitmap is disposed above so that repeated zooms do not pile up undisposed
        ' images.
        Image = New System.Drawing.Bitmap(rc.Width, rc.Height)
        Using g As Graphics = Graphics.FromImage(Image)
            Dim pt = rc.Location
            ' The bitmap is only cell-sized, so the cell is drawn at the origin; the location is
            ' put back afterwards so the grow step works in grid coordinates.
            rc.Location = Point.Empty
            style.Render(g, rc, grid.GetDataDisplay(r, c))
            ' Each side then grows by half the extra size: a 40x40 cell at 1.35 grows 7 pixels per
            ' side and becomes 54x54, still centred on the cell.
            rc.Location = pt
        End Using

        'enlarge the rectangle
        rc.Inflate(CInt(rc.Width * (_ZoomPercentage - 1) / 2), CInt(rc.Height * (_ZoomPercentage - 1) / 2))

        'show cell zoom
        Me.Bounds = rc
        Visible = True
        ' Forces a repaint so the new bitmap shows even if the bounds did not change.
        Invalidate()

    End Sub

End Class
End Namespace
