' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. The grid on screen: layout, scrolling, painting, mouse and keys.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Private ReadOnly _vbar As New VScrollBar()
        Private ReadOnly _hbar As New HScrollBar()
        Private Shared ReadOnly LinePen As New Pen(Color.FromArgb(218, 220, 224))
        Private _topRow As Integer = 1, _leftCol As Integer = 1
        Private _layoutDirty As Boolean = True
        Private _vrows As New List(Of Integer), _vcols As New List(Of Integer)
        Private _vrowsTotal, _vcolsTotal As Integer
        Private _dataW, _dataH, _pageRows, _pageCols As Integer
        Private _needV, _needH As Boolean
        Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
        Private _resizeCol As Integer = -1, _resizeX, _resizeW As Integer
        Private _dragging As Boolean

        Private Sub InitView()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            _vbar.Visible = False
            _hbar.Visible = False
            AddHandler _vbar.Scroll, Sub(s, e) If e.NewValue < _vrows.Count Then SetScroll(_vrows(e.NewValue), _leftCol)
            AddHandler _hbar.Scroll, Sub(s, e) If e.NewValue < _vcols.Count Then SetScroll(_topRow, _vcols(e.NewValue))
            Controls.Add(_vbar)
            Controls.Add(_hbar)
        End Sub

        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Public Property TopRow As Integer
            Get
                UpdateLayout()
                Return _topRow
            End Get
            Set(value As Integer)
                SetScroll(value, _leftCol)
            End Set
        End Property

        Public Property LeftCol As Integer
            Get
                UpdateLayout()
                Return _leftCol
            End Get
            Set(value As Integer)
                SetScroll(_topRow, value)
            End Set
        End Property

        ' Last row (column) at least partly on screen.
        Public ReadOnly Property BottomRow As Integer
            Get
                UpdateLayout()
                Dim s = Span(True)
                Return If(s.Count = 0, _topRow, s(s.Count - 1).Index)
            End Get
        End Property

        Public ReadOnly Property RightCol As Integer
            Get
                UpdateLayout()
                Dim s = Span(False)
                Return If(s.Count = 0, _leftCol, s(s.Count - 1).Index)
            End Get
        End Property

        Public ReadOnly Property ScrollBarsVisible As ScrollBars
            Get
                UpdateLayout()
                Return If(_needV, If(_needH, ScrollBars.Both, ScrollBars.Vertical), If(_needH, ScrollBars.Horizontal, ScrollBars.None))
            End Get
        End Property

        Public Function GetCellRect(row As Integer, col As Integer) As Rectangle
            UpdateLayout()
            Return New Rectangle(PosOf(False, col), PosOf(True, row), SizeOf(False, col), SizeOf(True, row))
        End Function

#Region "Layout"

        Friend Sub OnLayoutChanged()
            _layoutDirty = True
            Repaint()
        End Sub

        Private Sub ResetView()
            _topRow = FirstScroll(True)
            _leftCol = FirstScroll(False)
            OnLayoutChanged()
        End Sub

        ' First row (column) that scrolls: after the fixed and frozen ones.
        Private Function FirstScroll(isRow As Boolean) As Integer
            Return If(isRow, _rows.Fixed + _rows.Frozen, _cols.Fixed + _cols.Frozen)
        End Function

        Private Function SizeOf(isRow As Boolean, i As Integer) As Integer
            If isRow Then
                Dim r = _rows.Raw(i)
                If Not r.Visible Then Return 0
                Return If(r.Size >= 0, r.Size, _rows.DefaultSize)
            End If
            Dim c = _cols.Raw(i)
            If Not c.Visible Then Return 0
            Return If(c.Size >= 0, c.Size, If(i < _cols.Fixed, 20, 80))
        End Function

        Private Function FixedExtent(isRow As Boolean) As Integer
            Dim n = Math.Min(FirstScroll(isRow), If(isRow, _rows.Raw.Count, _cols.Raw.Count))
            Dim total = 0
            For i = 0 To n - 1
                total += SizeOf(isRow, i)
            Next
            Return total
        End Function

        ' Recomputes the lists of shown scrolling rows and columns when needed, then the scroll bars.
        Private Sub UpdateLayout()
            SyncRows()
            If _layoutDirty Then
                _layoutDirty = False
                _vrowsTotal = ListVisible(True, _vrows)
                _vcolsTotal = ListVisible(False, _vcols)
            End If
            Dim w = ClientSize.Width, h = ClientSize.Height
            Dim fixH = FixedExtent(True), fixW = FixedExtent(False)
            _needV = fixH + _vrowsTotal > h
            _needH = fixW + _vcolsTotal > w - If(_needV, _vbar.Width, 0)
            If _needH AndAlso Not _needV Then _needV = fixH + _vrowsTotal > h - _hbar.Height
            _dataH = h - If(_needH, _hbar.Height, 0)
            _dataW = w - If(_needV, _vbar.Width, 0)
            _pageRows = PageCount(_vrows, True, _dataH - fixH)
            _pageCols = PageCount(_vcols, False, _dataW - fixW)
            _topRow = ClampFirst(True, _topRow)
            _leftCol = ClampFirst(False, _leftCol)
            SetBar(_vbar, _needV, _vrows, _topRow, _pageRows)
            SetBar(_hbar, _needH, _vcols, _leftCol, _pageCols)
            If _needV Then _vbar.SetBounds(w - _vbar.Width, 0, _vbar.Width, _dataH)
            If _needH Then _hbar.SetBounds(0, h - _hbar.Height, _dataW, _hbar.Height)
        End Sub

        Private Function ListVisible(isRow As Boolean, list As List(Of Integer)) As Integer
            list.Clear()
            Dim total = 0
            For i = FirstScroll(isRow) To If(isRow, _rows.Raw.Count, _cols.Raw.Count) - 1
                Dim s = SizeOf(isRow, i)
                If s > 0 Then list.Add(i) : total += s
            Next
            Return total
        End Function

        ' How many of the last rows (columns) fit in the scrolling area.
        Private Function PageCount(list As List(Of Integer), isRow As Boolean, avail As Integer) As Integer
            Dim n = 0, total = 0
            For k = list.Count - 1 To 0 Step -1
                total += SizeOf(isRow, list(k))
                If total > avail Then Exit For
                n += 1
            Next
            Return Math.Max(1, n)
        End Function

        Private Function ClampFirst(isRow As Boolean, v As Integer) As Integer
            Dim list = If(isRow, _vrows, _vcols)
            If list.Count = 0 Then Return FirstScroll(isRow)
            Dim maxFirst = list(Math.Max(0, list.Count - If(isRow, _pageRows, _pageCols)))
            Return Math.Max(FirstScroll(isRow), Math.Min(v, maxFirst))
        End Function

        Private Shared Sub SetBar(bar As ScrollBar, need As Boolean, list As List(Of Integer), first As Integer, page As Integer)
            bar.Visible = need
            If Not need Then Return
            bar.Minimum = 0
            bar.Maximum = Math.Max(0, list.Count - 1)
            bar.SmallChange = 1
            bar.LargeChange = Math.Max(1, page)
            Dim pos = list.BinarySearch(first)
            If pos < 0 Then pos = Not pos
            bar.Value = Math.Max(0, Math.Min(pos, bar.Maximum - bar.LargeChange + 1))
        End Sub

        ' The rows (columns) on screen with their position and size: fixed, frozen, then scrolling.
        Private Function Span(isRow As Boolean) As List(Of (Index As Integer, Pos As Integer, Size As Integer))
            Dim list As New List(Of (Index As Integer, Pos As Integer, Size As Integer))
            Dim count = If(isRow, _rows.Raw.Count, _cols.Raw.Count)
            Dim limit = If(isRow, _dataH, _dataW)
            Dim first = FirstScroll(isRow), pos = 0
            Dim i = 0
            While i < count AndAlso pos < limit
                If i = first Then i = Math.Max(first, If(isRow, _topRow, _leftCol))
                If i >= count Then Exit While
                Dim s = SizeOf(isRow, i)
                If s > 0 Then list.Add((i, pos, s)) : pos += s
                i += 1
            End While
            Return list
        End Function

        Private Function PosOf(isRow As Boolean, index As Integer) As Integer
            Dim pos = 0
            If index < FirstScroll(isRow) Then
                For i = 0 To index - 1
                    pos += SizeOf(isRow, i)
                Next
                Return pos
            End If
            pos = FixedExtent(isRow)
            Dim first = If(isRow, _topRow, _leftCol)
            For i = first To index - 1
                pos += SizeOf(isRow, i)
            Next
            For i = index To first - 1
                pos -= SizeOf(isRow, i)
            Next
            Return pos
        End Function

        Private Function HitIndex(isRow As Boolean, p As Integer) As Integer
            For Each s In Span(isRow)
                If p >= s.Pos AndAlso p < s.Pos + s.Size Then Return s.Index
            Next
            Return -1
        End Function

        Private Sub SetScroll(top As Integer, left As Integer)
            UpdateLayout()
            top = ClampFirst(True, top)
            left = ClampFirst(False, left)
            If top = _topRow AndAlso left = _leftCol Then Return
            _topRow = top
            _leftCol = left
            UpdateLayout()
            Repaint()
            RaiseEvent AfterScroll(Me, New RangeEventArgs())
        End Sub

        ' Scrolls so that the cell is on screen.
        Private Sub ShowCell(row As Integer, col As Integer)
            UpdateLayout()
            SetScroll(ScrollTo(True, _topRow, row), ScrollTo(False, _leftCol, col))
        End Sub

        Private Function ScrollTo(isRow As Boolean, first As Integer, index As Integer) As Integer
            If index < FirstScroll(isRow) Then Return first
            If index <= first Then Return index
            Dim avail = If(isRow, _dataH, _dataW) - FixedExtent(isRow)
            Dim total = 0, start = index
            For i = index To first Step -1
                total += SizeOf(isRow, i)
                If total > avail Then Exit For
                start = i
            Next
            Return Math.Max(first, start)
        End Function

        Private Function StepVisible(isRow As Boolean, from As Integer, n As Integer) As Integer
            Dim count = If(isRow, _rows.Raw.Count, _cols.Raw.Count), fixedCount = If(isRow, _rows.Fixed, _cols.Fixed)
            Dim dir = Math.Sign(n), result = from, i = from
            Do While n <> 0
                i += dir
                If i >= count OrElse (dir < 0 AndAlso i < fixedCount) Then Exit Do
                If i < fixedCount Then Continue Do
                If SizeOf(isRow, i) > 0 Then result = i : n -= dir
            Loop
            Return result
        End Function

#End Region

#Region "Painting"

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If _updating > 0 Then Return
            UpdateLayout()
            Dim g = e.Graphics
            g.Clear(BackColor)
            Dim sel = Selection
            Dim cols = Span(False)
            For Each r In Span(True)
                For Each c In cols
                    PaintCell(g, r.Index, c.Index, New Rectangle(c.Pos, r.Pos, c.Size, r.Size), sel)
                Next
            Next
            If _needV AndAlso _needH Then g.FillRectangle(SystemBrushes.Control, _dataW, _dataH, _vbar.Width, _hbar.Height)
        End Sub

        ' Owner draw: OwnerDrawCell may change the text and style, then the cell is painted with them.
        Private Sub PaintCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle, sel As CellRange)
            Dim isFixed = r < _rows.Fixed OrElse c < _cols.Fixed
            Dim st = GetCellStyleDisplay(r, c)
            Dim text = GetDataDisplay(r, c)
            If _drawMode = DrawModeEnum.OwnerDraw Then
                Dim ea As New OwnerDrawCellEventArgs(r, c, st, text)
                RaiseEvent OwnerDrawCell(Me, ea)
                text = ea.Text
                If ea.Style IsNot Nothing AndAlso ea.Style IsNot st Then st = CellStyle.Compose(Me, st, ea.Style)
            End If
            If Not isFixed AndAlso r >= sel.r1 AndAlso r <= sel.r2 AndAlso c >= sel.c1 AndAlso c <= sel.c2 Then
                st = CellStyle.Compose(Me, st, _styles.Highlight)
            End If
            st.Draw(g, rc, text, IsNumber(Me(r, c)))
            Dim p = If(isFixed, SystemPens.ControlDark, LinePen)
            g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
            g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            If r = _row AndAlso c = _col AndAlso Focused Then
                ControlPaint.DrawFocusRectangle(g, New Rectangle(rc.X, rc.Y, rc.Width - 1, rc.Height - 1))
            End If
        End Sub

        Private Shared Function IsNumber(v As Object) As Boolean
            If v Is Nothing Then Return False
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Repaint()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            OnLayoutChanged()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Repaint()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Repaint()
        End Sub

#End Region

#Region "Mouse and keys"

        ' Column whose right edge in the header is under the point, when it may be resized.
        Private Function ResizeColAt(p As Point) As Integer
            Dim r = HitIndex(True, p.Y)
            If r < 0 OrElse r >= _rows.Fixed Then Return -1
            For Each s In Span(False)
                If Math.Abs(p.X - (s.Pos + s.Size)) <= 3 AndAlso _cols.Raw(s.Index).AllowResizing Then Return s.Index
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus AndAlso Not Focused Then Focus()
            UpdateLayout()
            _mouseRow = HitIndex(True, e.Y)
            _mouseCol = HitIndex(False, e.X)
            If e.Button = MouseButtons.Left Then
                _resizeCol = ResizeColAt(e.Location)
                Dim r = _mouseRow, c = _mouseCol
                If _resizeCol >= 0 Then
                    _resizeX = e.X
                    _resizeW = SizeOf(False, _resizeCol)
                ElseIf r >= 0 AndAlso c >= 0 Then
                    If r < _rows.Fixed AndAlso c >= _cols.Fixed Then
                        SetCursor(Math.Min(_rows.Fixed, _rows.Raw.Count - 1), c, _rows.Raw.Count - 1, c, False)
                    ElseIf c < _cols.Fixed AndAlso r >= _rows.Fixed Then
                        SetCursor(r, _cols.Fixed, r, _cols.Raw.Count - 1, False)
                    ElseIf r >= _rows.Fixed AndAlso c >= _cols.Fixed Then
                        If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso _row >= 0 Then
                            SetCursor(_row, _col, r, c, True)
                        Else
                            SetCursor(r, c, r, c, True)
                        End If
                        _dragging = True
                    End If
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            UpdateLayout()
            _mouseRow = HitIndex(True, e.Y)
            _mouseCol = HitIndex(False, e.X)
            If _resizeCol >= 0 AndAlso e.Button = MouseButtons.Left Then
                _cols.Raw(_resizeCol).Width = Math.Max(4, _resizeW + e.X - _resizeX)
            ElseIf _dragging AndAlso e.Button = MouseButtons.Left AndAlso _mouseRow >= _rows.Fixed AndAlso _mouseCol >= _cols.Fixed Then
                If _mouseRow <> _rowSel OrElse _mouseCol <> _colSel Then SetCursor(_row, _col, _mouseRow, _mouseCol, False)
            Else
                Cursor = If(ResizeColAt(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _dragging = False
            If _resizeCol >= 0 Then
                Dim c = _resizeCol
                _resizeCol = -1
                RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(c))
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            UpdateLayout()
            If _vrows.Count = 0 Then Return
            Dim pos = _vrows.BinarySearch(_topRow)
            If pos < 0 Then pos = Not pos
            pos = Math.Max(0, Math.Min(_vrows.Count - 1, pos - Math.Sign(e.Delta) * 3))
            SetScroll(_vrows(pos), _leftCol)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ' The KeyDown handlers run first; AutoClipboard then copies on Ctrl+C / Ctrl+Insert.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If AutoClipboard AndAlso e.Control AndAlso (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.Insert) Then
                Copy()
                e.Handled = True
                Return
            End If
            UpdateLayout()
            Dim r = If(e.Shift, _rowSel, _row), c = If(e.Shift, _colSel, _col)
            Select Case e.KeyCode
                Case Keys.Up : r = StepVisible(True, r, -1)
                Case Keys.Down : r = StepVisible(True, r, 1)
                Case Keys.Left : c = StepVisible(False, c, -1)
                Case Keys.Right : c = StepVisible(False, c, 1)
                Case Keys.PageUp : r = StepVisible(True, r, -_pageRows)
                Case Keys.PageDown : r = StepVisible(True, r, _pageRows)
                Case Keys.Home
                    If e.Control Then r = StepVisible(True, _rows.Fixed - 1, 1) Else c = StepVisible(False, _cols.Fixed - 1, 1)
                Case Keys.End
                    If e.Control Then r = StepVisible(True, _rows.Raw.Count, -1) Else c = StepVisible(False, _cols.Raw.Count, -1)
                Case Else
                    Return
            End Select
            If r < _rows.Fixed OrElse c < _cols.Fixed OrElse r >= _rows.Raw.Count OrElse c >= _cols.Raw.Count Then Return
            If e.Shift Then SetCursor(_row, _col, r, c, True) Else SetCursor(r, c, r, c, True)
            e.Handled = True
        End Sub

#End Region

    End Class

End Namespace
