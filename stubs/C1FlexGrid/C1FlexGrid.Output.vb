' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. Clipboard copy, text and Excel export (NPOI), regex row search
' and automatic sizing.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports NPOI.SS.UserModel

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid

#Region "Clipboard"

        ' Copies the selection as shown, per ClipboardCopyMode; hidden rows and columns are left out.
        Public Sub Copy()
            Dim text = ClipText()
            If text <> "" Then Clipboard.SetText(text)
        End Sub

        Private Function ClipText() As String
            Dim sel = Selection
            If sel.r1 < 0 OrElse sel.c1 < 0 Then Return ""
            Dim seps = If(ClipSeparators, "")
            Dim cellSep = If(seps.Length > 0, seps(0).ToString(), vbTab)
            Dim rowSep = If(seps.Length > 1, seps(1).ToString(), vbLf)
            Dim mode = ClipboardCopyMode
            Dim cols = Enumerable.Range(sel.c1, sel.c2 - sel.c1 + 1).Where(Function(c) _cols.Raw(c).Visible).ToList()
            Dim rows = Enumerable.Range(sel.r1, sel.r2 - sel.r1 + 1).Where(Function(r) _rows.Raw(r).Visible).ToList()
            If (mode = ClipboardCopyModeEnum.DataAndRowHeaders OrElse mode = ClipboardCopyModeEnum.DataAndAllHeaders) AndAlso
               _cols.Fixed > 0 AndAlso Not cols.Contains(0) Then cols.Insert(0, 0)
            If (mode = ClipboardCopyModeEnum.DataAndColumnHeaders OrElse mode = ClipboardCopyModeEnum.DataAndAllHeaders) AndAlso
               _rows.Fixed > 0 AndAlso Not rows.Contains(0) Then rows.Insert(0, 0)
            Return String.Join(rowSep, rows.Select(Function(r) String.Join(cellSep, cols.Select(Function(c) GetDataDisplay(r, c)))))
        End Function

#End Region

#Region "Export"

        ' Text formats write one line per row; TextCustom separates cells with ClipSeparators(0).
        ' Excel writes .xls, or .xlsx with FileFlags.OpenXml.
        Public Sub SaveGrid(fileName As String, format As FileFormatEnum, flags As FileFlags, Optional encoding As Encoding = Nothing)
            Select Case format
                Case FileFormatEnum.Excel
                    WriteExcel(fileName, Nothing, flags, (flags And FileFlags.OpenXml) <> 0)
                Case FileFormatEnum.TextTab
                    WriteText(fileName, vbTab, flags, encoding)
                Case FileFormatEnum.TextCustom
                    WriteText(fileName, If(String.IsNullOrEmpty(ClipSeparators), ",", ClipSeparators(0).ToString()), flags, encoding)
                Case Else
                    WriteText(fileName, ",", flags, encoding)
            End Select
        End Sub

        Public Sub SaveExcel(fileName As String, flags As FileFlags)
            SaveExcel(fileName, Nothing, flags)
        End Sub

        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            WriteExcel(fileName, sheetName, flags, (flags And FileFlags.OpenXml) <> 0 OrElse fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase))
        End Sub

        ' Rows (columns) to write: fixed ones only with IncludeFixedCells, hidden ones dropped with
        ' VisibleOnly, rows outside the selection dropped with SelectedRowsOnly.
        Private Function ExportIndexes(isRow As Boolean, flags As FileFlags) As List(Of Integer)
            Dim count = If(isRow, _rows.Items.Count, _cols.Raw.Count), fixedCount = If(isRow, _rows.Fixed, _cols.Fixed)
            Dim sel = Selection
            Dim list As New List(Of Integer)
            For i = If((flags And FileFlags.IncludeFixedCells) <> 0, 0, fixedCount) To count - 1
                Dim rc As RowCol = If(isRow, CType(_rows.Raw(i), RowCol), _cols.Raw(i))
                If (flags And FileFlags.VisibleOnly) <> 0 AndAlso Not rc.Visible Then Continue For
                If isRow AndAlso i >= fixedCount Then
                    If IsBound AndAlso _rows.Raw(i).DataRowView Is Nothing Then Continue For
                    If (flags And FileFlags.SelectedRowsOnly) <> 0 AndAlso (i < sel.r1 OrElse i > sel.r2) Then Continue For
                End If
                list.Add(i)
            Next
            Return list
        End Function

        Private Function ExportValue(r As Integer, c As Integer, flags As FileFlags) As Object
            If (flags And FileFlags.AsDisplayed) <> 0 OrElse r < _rows.Fixed OrElse c < _cols.Fixed Then Return GetDataDisplay(r, c)
            Return Me(r, c)
        End Function

        Private Sub WriteText(fileName As String, sep As String, flags As FileFlags, enc As Encoding)
            Dim rows = ExportIndexes(True, flags), cols = ExportIndexes(False, flags)
            Using w As New StreamWriter(fileName, False, If(enc, Encoding.UTF8))
                For Each r In rows
                    w.Write(String.Join(sep, cols.Select(Function(c) Quote(FilterCondition.TextOf(ExportValue(r, c, flags)), sep))))
                    w.Write(vbCrLf)
                Next
            End Using
        End Sub

        Private Shared Function Quote(s As String, sep As String) As String
            If s.Contains(sep) OrElse s.Contains("""") OrElse s.Contains(vbCr) OrElse s.Contains(vbLf) Then
                Return """" & s.Replace("""", """""") & """"
            End If
            Return s
        End Function

        Private Sub WriteExcel(fileName As String, sheetName As String, flags As FileFlags, xlsx As Boolean)
            Dim wb As IWorkbook = If(xlsx, CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook())
            Dim sheet = wb.CreateSheet(If(String.IsNullOrEmpty(sheetName), "Sheet1", sheetName))
            Dim dateStyle = wb.CreateCellStyle()
            dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("yyyy-mm-dd hh:mm:ss")
            Dim rows = ExportIndexes(True, flags), cols = ExportIndexes(False, flags)
            For y = 0 To rows.Count - 1
                Dim xr = sheet.CreateRow(y)
                For x = 0 To cols.Count - 1
                    Dim v = ExportValue(rows(y), cols(x), flags)
                    If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                    Dim cell = xr.CreateCell(x)
                    If TypeOf v Is Date Then
                        cell.SetCellValue(CDate(v))
                        cell.CellStyle = dateStyle
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf IsNumber(v) Then
                        cell.SetCellValue(Convert.ToDouble(v))
                    Else
                        Dim s = v.ToString()
                        cell.SetCellValue(If(s.Length > 32767, s.Substring(0, 32767), s))
                    End If
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

#End Region

#Region "Search"

        ' First row from rowStart on (wrapping to the first data row) whose shown text in col
        ' matches the pattern; hidden rows count too. -1 when none.
        Public Function FindRowRegex(pattern As String, rowStart As Integer, col As Integer, caseSensitive As Boolean) As Integer
            Dim rx As New Regex(pattern, If(caseSensitive, RegexOptions.None, RegexOptions.IgnoreCase))
            Dim n = _rows.Items.Count, f = _rows.Fixed
            If n <= f Then Return -1
            If rowStart < f OrElse rowStart >= n Then rowStart = f
            For k = 0 To n - f - 1
                Dim r = f + (rowStart - f + k) Mod (n - f)
                If rx.IsMatch(GetDataDisplay(r, col)) Then Return r
            Next
            Return -1
        End Function

#End Region

#Region "Sizing"

        Public Sub AutoSizeCols()
            For c = 0 To _cols.Raw.Count - 1
                AutoSizeCol(c)
            Next
        End Sub

        ' Fits the column to its widest shown text (with owner draw, the text OwnerDrawCell gives).
        Public Sub AutoSizeCol(col As Integer)
            Dim rows = _rows.Items
            Dim texts As New List(Of (Text As String, Row As Integer))
            Dim st = CellStyle.Compose(Me, _styles.Normal)
            For r = 0 To rows.Count - 1
                If Not rows(r).Visible Then Continue For
                Dim text = GetDataDisplay(r, col)
                If _drawMode = DrawModeEnum.OwnerDraw Then
                    Dim ea As New OwnerDrawCellEventArgs(r, col, st, text)
                    RaiseEvent OwnerDrawCell(Me, ea)
                    text = ea.Text
                End If
                If Not String.IsNullOrEmpty(text) Then texts.Add((text, r))
            Next
            Dim w = 8
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp)
                For Each t In texts.OrderByDescending(Function(x) x.Text.Length).Take(20)
                    Dim f = GetCellStyleDisplay(t.Row, col).Font
                    w = Math.Max(w, CInt(Math.Ceiling(g.MeasureString(t.Text, f).Width)) + 6)
                Next
            End Using
            _cols.Raw(col).Width = w
        End Sub

        ' Fits each row's height to its text: wrapped to the column width where the style wraps.
        Public Sub AutoSizeRows()
            Dim rows = _rows.Items
            Dim normal = _cols.Raw.Select(Function(c) GetColStyle(c, False)).ToList()
            Dim fixedSt = _cols.Raw.Select(Function(c) GetColStyle(c, True)).ToList()
            Dim charW As New Dictionary(Of Font, Single)
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp)
                For r = 0 To rows.Count - 1
                    If Not rows(r).Visible Then Continue For
                    Dim h = _rows.DefaultSize
                    For c = 0 To _cols.Raw.Count - 1
                        Dim width = SizeOf(False, c) - 4
                        If width <= 0 Then Continue For
                        Dim text = GetDataDisplay(r, c)
                        If text = "" Then Continue For
                        Dim st = If(r < _rows.Fixed OrElse c < _cols.Fixed, fixedSt(c), normal(c))
                        Dim f = st.Font
                        If Not charW.ContainsKey(f) Then charW(f) = g.MeasureString("W", f).Width
                        If st.WordWrap AndAlso text.Length * charW(f) > width Then
                            h = Math.Max(h, CInt(Math.Ceiling(g.MeasureString(text, f, width).Height)) + 3)
                        Else
                            h = Math.Max(h, text.Split(ChrW(10)).Length * f.Height + 3)
                        End If
                    Next
                    rows(r).Size = If(h > _rows.DefaultSize, h, -1)
                Next
            End Using
            OnLayoutChanged()
        End Sub

        Private Function GetColStyle(c As Column, isFixed As Boolean) As CellStyle
            Return If(isFixed, CellStyle.Compose(Me, _styles.Fixed, c.OwnStyleFixed), CellStyle.Compose(Me, _styles.Normal, c.OwnStyle))
        End Function

#End Region

    End Class

End Namespace
