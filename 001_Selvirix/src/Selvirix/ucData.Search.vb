' Searches the DataGrid for a pattern built from the filter box and acts on the hits in one of
' three modes: move to the next match, highlight every match, or hide each row without a visible
' match. The FormatCombo index chooses between scanning only the cursor's column and scanning
' every visible column one at a time, then ranking each column's first hit to pick a single
' result. Highlighting and clearing share named styles looked up through the string table, and the
' colour picker edits the highlight style in place. The reset handler puts the search controls
' back to their starting values and strips cell styles, so it undoes what highlight mode did.
Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' AMode 0 moves the cursor to the next match, 1 highlights all matches and scrolls one into
    ''' view, and 2 hides rows and returns before any message; other values search like 0 but only
    ''' show the not-found message.
    ''' </summary>
    Private Sub RunSearch(ByVal AMode As Integer)
        Dim bFound As Boolean = False
        Dim bFixed As Boolean
        ' nextPositionY and nextColY hold the smallest first-hit row at or after a column's start
        ' row, nextPositionYX and nextColYX the smallest one above it; -1 means none yet, and
        ' initialLine = -2 means the current scan has seen no hit.
        Dim initialLine, startRow, nextColY, nextColYX, nextPositionY, nextPositionYX, col, foundLine, startRowOffset As Integer
        Dim stext As String = ""

        col = -1
        startRowOffset = 0
        nextPositionY = -1
        nextColY = -1
        nextPositionYX = -1
        nextColYX = -1
        initialLine = -2
        bFixed = False

        ' Index 0 selects the every-visible-column search below; any other index searches only the
        ' cursor's column.
        If (FormatCombo.SelectedIndex = 0) Then bFixed = True

        ' Unless AutoSaveCheck is ticked, a looked-up prefix goes in front of the typed text, and
        ' SecondOptionCheckBox wraps the result in two more looked-up strings; the result goes to
        ' FindRowRegex unchanged.
        If AutoSaveCheck.Checked Then
            stext = FilterComboBox.Text
        Else
            stext = StringTable.StringLookup.GetText(59774) & FilterComboBox.Text
        End If
        If SecondOptionCheckBox.Checked Then
            stext = StringTable.StringLookup.GetText(59783) & stext & StringTable.StringLookup.GetText(59786)
        End If

        If bFixed = False Then
            ' Single-column path: every scan uses the cursor's column, so col stays equal to
            ' DataGrid.Col and the later Col assignment never changes anything.
            col = DataGrid.Col
            If AMode = 1 Then
                foundLine = 0
                ' The highlight scan starts on the cursor row itself, so a match there is
                ' included; it stops on -1 or when the first hit comes up again.
                startRow = DataGrid.Row
                Do While foundLine <> -1
                    foundLine = DataGrid.FindRowRegex(stext, startRow, col, CaseSensitiveOption.Checked)
                    If foundLine <> -1 Then
                        If foundLine = initialLine Then
                            Exit Do
                        End If
                        If initialLine = -2 Then
                            initialLine = foundLine
                        End If
                        If DataGrid.Rows(foundLine).Visible Then
                            ' Hidden rows are not styled but can still be the first hit, so the
                            ' scan can end on a hidden row.
                            DataGrid.SetCellStyle(foundLine, col, DataGrid.Styles(StringTable.StringLookup.GetText(52933)))
                            bFound = True
                        End If
                        startRow = foundLine + 1
                    End If
                Loop
                ' The scroll target is the first hit of the scan, visible or not, falling back to
                ' the cursor row when there was none.
                If (initialLine <> -2) Then
                    foundLine = initialLine
                Else
                    foundLine = DataGrid.Row
                End If
            ElseIf AMode = 2 Then
                Dim intArr As New List(Of Integer)
                foundLine = 0
                startRow = DataGrid.Row
                Do While foundLine <> -1
                    foundLine = DataGrid.FindRowRegex(stext, startRow, col, CaseSensitiveOption.Checked)
                    If foundLine <> -1 Then
                        If foundLine = initialLine Then
                            Exit Do
                        End If
                        If initialLine = -2 Then
                            initialLine = foundLine
                        End If
                        If DataGrid.Rows(foundLine).Visible Then
                            intArr.Add(foundLine)
                            bFound = True
                        End If
                        startRow = foundLine + 1
                    End If
                Loop
                Dim listFrom As New List(Of Integer)
                ' Every row from 1 up that is not a visible hit is hidden; e.g. with rows 0 to 4
                ' and visible hits at 2 and 4, rows 1 and 3 are hidden. Rows already hidden stay
                ' hidden, and with no hits every row from 1 up is hidden.
                For count As Integer = 1 To DataGrid.Rows.Count - 1
                    listFrom.Add(count)
                Next
                Dim result = listFrom.Except(intArr)
                For Each val As Integer In result
                    DataGrid.Rows(val).Visible = False
                Next
                ' The flag and status text are set even when nothing matched, because filter mode
                ' returns before the not-found message.
                _filterActive = True
                UpdateStatusBar(StringTable.StringLookup.GetText(57351))
            ElseIf Not CaseSensitiveOption.Checked Then
                ' Find-next starts one row below the cursor and ends at the first visible hit;
                ' foundLine has no value assigned on this path, so the loop enters with the
                ' Integer default of 0. Ending on -1 leaves bFound False, which leads to the
                ' message.
                startRow = DataGrid.Row + 1
                Do While foundLine <> -1
                    foundLine = DataGrid.FindRowRegex(stext, startRow, col, CaseSensitiveOption.Checked)
                    If foundLine <> -1 Then
                        If DataGrid.Rows(foundLine).Visible = True Then
                            bFound = True
                            Exit Do
                        End If
                        ' FindRowRegex wraps, so the first hidden hit coming round again ends the
                        ' search.
                        If foundLine = initialLine Then Exit Do
                        If initialLine = -2 Then initialLine = foundLine
                        startRow = foundLine + 1
                    End If
                Loop
            Else
                foundLine = 0
                startRow = DataGrid.Row + 1
                Do While foundLine <> -1
                    foundLine = DataGrid.FindRowRegex(stext, startRow, col, CaseSensitiveOption.Checked)
                    If foundLine <> -1 Then
                        If foundLine = initialLine Then
                            Exit Do
                        End If
                        If initialLine = -2 Then
                            initialLine = foundLine
                        End If
                        ' Unlike the branch above, the case-sensitive scan ends as soon as the
                        ' cursor row comes up again, before its visibility is checked, so the
                        ' cursor row itself is never reported.
                        If foundLine = DataGrid.Row Then
                            Exit Do
                        End If
                        If DataGrid.Rows(foundLine).Visible = True Then
                            bFound = True
                            Exit Do
                        End If
                        startRow = foundLine + 1
                    End If
                Loop
                ' Without a visible hit, foundLine becomes the first hit of the scan, or the
                ' cursor row.
                If bFound Then
                ElseIf (initialLine <> -2) Then
                    foundLine = initialLine
                Else
                    foundLine = DataGrid.Row
                End If
            End If
        ElseIf AMode = 1 Then
            ' Every-column path: each visible column from 1 up is scanned separately, and only its
            ' first hit from the start row takes part in the ranking below.
            For col = 1 To DataGrid.Cols.Count - 1
                If DataGrid.Cols(col).Visible Then
                    initialLine = -2
                    foundLine = 0
                    ' Columns left of the cursor column start one row lower, so a hit in the
                    ' cursor row to the left counts as already passed; the cursor column starts on
                    ' the cursor row, so its own cell is included.
                    If col >= DataGrid.Col Then
                        startRowOffset = 0
                    Else
                        startRowOffset = 1
                    End If
                    startRow = DataGrid.Row + startRowOffset
                    Do While foundLine <> -1
                        foundLine = DataGrid.FindRowRegex(stext, startRow, col, CaseSensitiveOption.Checked)

                        If foundLine <> -1 Then
                            If foundLine = initialLine Then
                                Exit Do
                            End If
                            If initialLine = -2 Then
                                initialLine = foundLine
                            End If
                            If DataGrid.Rows(foundLine).Visible Then
                                DataGrid.SetCellStyle(foundLine, col, DataGrid.Styles(StringTable.StringLookup.GetText(52933)))
                            End If
                            startRow = foundLine + 1
                        End If
                    Loop
                    ' The column's first hit, visible or not, is ranked: above the start row it
                    ' competes for nextPositionYX, otherwise for nextPositionY, and the strict <
                    ' keeps the leftmost column on a tie. E.g. cursor at row 5, column 3: column 2
                    ' starts at row 6 and column 4 at row 5; if both first hit row 6, column 2
                    ' wins because it is checked first.
                    If initialLine <> -2 Then
                        If initialLine < DataGrid.Row + startRowOffset Then
                            If nextPositionYX = -1 Then
                                nextPositionYX = initialLine
                                nextColYX = col
                            ElseIf initialLine < nextPositionYX Then
                                nextPositionYX = initialLine
                                nextColYX = col
                            End If
                        ElseIf nextPositionY = -1 Then
                            nextPositionY = initialLine
                            nextColY = col
                        ElseIf initialLine < nextPositionY Then
                            nextPositionY = initialLine
                            nextColY = col
                        End If
                    End If
                End If
            Next
            ' A hit at or below a column's start row wins; a hit above it is used only when
            ' CaseSensitiveOption is ticked, otherwise the search reports nothing found.
            If nextPositionY <> -1 Then
                foundLine = nextPositionY
                col = nextColY
                bFound = True
            ElseIf CaseSensitiveOption.Checked AndAlso nextPositionYX <> -1 Then
                foundLine = nextPositionYX
                col = nextColYX
                bFound = True
            Else
                bFound = False
            End If
        ElseIf AMode = 2 Then
            ' Visible hits from every visible column go into one list, so a row matched in several
            ' columns appears more than once; Except returns distinct rows, so duplicates do no
            ' harm.
            Dim intArr As New List(Of Integer)
            For col = 1 To DataGrid.Cols.Count - 1
                If DataGrid.Cols(col).Visible Then
                    initialLine = -2
                    foundLine = 0
                    If col >= DataGrid.Col Then
                        startRowOffset = 0
                    Else
                        startRowOffset = 1
                    End If
                    startRow = DataGrid.Row + startRowOffset
                    Do While foundLine <> -1
                        foundLine = DataGrid.FindRowRegex(stext, startRow, col, CaseSensitiveOption.Checked)

                        If foundLine <> -1 Then
                            If foundLine = initialLine Then
                                Exit Do
                            End If
                            If initialLine = -2 Then
                                initialLine = foundLine
                            End If
                            If DataGrid.Rows(foundLine).Visible Then
                                intArr.Add(foundLine)
                            End If
                            startRow = foundLine + 1
                        End If
                    Loop
                    If initialLine <> -2 Then
                        If initialLine < DataGrid.Row + startRowOffset Then
                            If nextPositionYX = -1 Then
                                nextPositionYX = initialLine
                                nextColYX = col
                            ElseIf initialLine < nextPositionYX Then
                                nextPositionYX = initialLine
                                nextColYX = col
                            End If
                        ElseIf nextPositionY = -1 Then
                            nextPositionY = initialLine
                            nextColY = col
                        ElseIf initialLine < nextPositionY Then
                            nextPositionY = initialLine
                            nextColY = col
                        End If
                    End If
                End If
            Next

            ' Same hiding step as the single-column filter: rows from 1 up with no visible hit in
            ' any visible column are hidden.
            Dim listFrom As New List(Of Integer)
            For count As Integer = 1 To DataGrid.Rows.Count - 1
                listFrom.Add(count)
            Next
            Dim result = listFrom.Except(intArr)
            For Each val As Integer In result
                DataGrid.Rows(val).Visible = False
            Next
            _filterActive = True
            UpdateStatusBar(StringTable.StringLookup.GetText(57351))
        Else
            ' Find-next over all columns: only columns right of the cursor start on the cursor
            ' row, so the cursor's own cell is skipped. E.g. cursor at row 5, column 2 with
            ' columns 1 to 3 visible: column 3 starts at row 5, columns 1 and 2 at row 6, so a
            ' match at row 5, column 3 is chosen before any at row 6.
            Dim row As Integer = DataGrid.Row

            For col = 1 To DataGrid.Cols.Count - 1
                If DataGrid.Cols(col).Visible Then
                    If col > DataGrid.Col Then
                        startRowOffset = 0
                    Else
                        startRowOffset = 1
                    End If
                    row = DataGrid.Row + startRowOffset
                    foundLine = -2
                    initialLine = -2
                    Do While foundLine <> -1
                        ' Unlike the highlight scans, each column stops at its first visible hit;
                        ' hidden hits only move the start row on.
                        foundLine = DataGrid.FindRowRegex(stext, row, col, CaseSensitiveOption.Checked)
                        If foundLine <> -1 Then
                            If DataGrid.Rows(foundLine).Visible Then
                                ' A visible hit above the start row means the scan came round; it
                                ' replaces nextPositionYX only when smaller, and the column ends
                                ' either way.
                                If foundLine < DataGrid.Row + startRowOffset Then
                                    If nextPositionYX = -1 Then
                                        nextPositionYX = foundLine
                                        nextColYX = col
                                        Exit Do
                                    End If
                                    If foundLine >= nextPositionYX Then
                                        Exit Do
                                    End If
                                    nextPositionYX = foundLine
                                    nextColYX = col
                                    Exit Do

                                End If
                                ' A visible hit at or below the start row competes for
                                ' nextPositionY; strict < keeps the leftmost column on a tie, as
                                ' in highlight mode.
                                If nextPositionY = -1 Then
                                    nextPositionY = foundLine
                                    nextColY = col
                                ElseIf foundLine < nextPositionY Then
                                    nextPositionY = foundLine
                                    nextColY = col
                                End If
                                Exit Do
                            Else
                                ' A hidden match on the last row ends the column, because there is
                                ' no row after it to search from. FindRowRegex wraps, so the first
                                ' hidden hit coming round again ends it too.
                                If foundLine = (DataGrid.Rows.Count - 1) Or foundLine = initialLine Then
                                    Exit Do
                                Else
                                    If initialLine = -2 Then initialLine = foundLine
                                    'search from line
                                    row = foundLine + 1
                                End If
                            End If
                        End If
                    Loop

                End If
            Next
            ' Same choice as highlight mode: a hit at or below the start row first, one above it
            ' only when CaseSensitiveOption is ticked.
            If Not nextPositionY = -1 Then
                foundLine = nextPositionY
                col = nextColY
                bFound = True
            ElseIf CaseSensitiveOption.Checked AndAlso nextPositionYX <> -1 Then
                foundLine = nextPositionYX
                col = nextColYX
                bFound = True
            Else
                bFound = False
            End If
        End If
        ' Filter mode has already hidden rows and never moves, scrolls or reports an empty result.
        If AMode = 2 Then
            Exit Sub
        End If
        If bFound = False Then
            Dim objControl As DialogResult
            ' The message shows the typed filter text, not the pattern built from it.
            objControl = MessageBox.Show(FormResources.MainResources.GetString(StringTable.StringLookup.GetText(59789)) & Environment.NewLine & _
                                  Environment.NewLine & FilterComboBox.Text, Application.ProductName, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf AMode = 0 Then
            ' Find-next moves the cursor; the column changes only on the every-column path, where
            ' col comes from the ranking.
            DataGrid.Row = foundLine
            If Not DataGrid.Col = col Then
                DataGrid.Col = col
            End If
        ElseIf AMode = 1 Then
            ' Highlight mode leaves the cursor where it is and only scrolls the chosen hit into
            ' view; the column is scrolled only on the every-column path.
            If bFixed Then
                If foundLine < DataGrid.TopRow Or foundLine > DataGrid.BottomRow Then
                    DataGrid.TopRow = foundLine
                End If
                If col < DataGrid.LeftCol Or col > DataGrid.RightCol Then
                    DataGrid.LeftCol = col
                End If
            Else
                If foundLine < DataGrid.TopRow Or foundLine > DataGrid.BottomRow Then
                    DataGrid.TopRow = foundLine
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts the search controls back to their starting values, with FormatCombo index 1 selecting
    ''' the single-column search in RunSearch, then clears cell styles so the highlights RunSearch
    ''' set are removed.
    ''' </summary>
    Private Sub OnResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Dim strError As String
        Try
            Cursor = Cursors.WaitCursor
            FilterComboBox.Text = ""
            FormatCombo.SelectedIndex = 1
            AutoSaveCheck.Checked = False
            SecondOptionCheckBox.Checked = False
            CaseSensitiveOption.Checked = False
            ' BeginUpdate pairs with EndUpdate in Finally, so grid painting resumes even if a
            ' later step fails.
            DataGrid.BeginUpdate()
            DataGrid.Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
            ' Column widths are recalculated only when the data settings ask for auto-sizing on
            ' load, and column 0 is kept from being resized afterwards.
            If _dataSettings.AutoSizeColumnsOnLoad = True Then
                DataGrid.AutoSizeCols()
            End If
            DataGrid.Cols(0).AllowResizing = False
        Catch ex As Exception
            ' Failures are stored in AppGlobal.LastError with the full exception text and shown in
            ' a message box rather than passed to the caller.
            AppGlobal.LastError = StringTable.StringLookup.GetText(59820) & ex.ToString
            strError = AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringTable.StringLookup.GetText(59853)), ex.Message, "")
            MessageBox.Show(strError, Application.ProductName & StringTable.StringLookup.GetText(1967) & FormResources.ErrorResources.GetString(StringTable.StringLookup.GetText(4793)), _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor = Cursors.Default
            DataGrid.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Resets cells to the style named by entry 38632, replacing the highlight style that
    ''' RunSearch's highlight mode sets.
    ''' </summary>
    Private Sub ClearHighlights(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim i As Integer
            Dim j As Integer

            DataGrid.BeginUpdate()
            ' Index 1 is the single-column setting in RunSearch, so only the cursor's column is
            ' reset; any other index resets every cell from row 1 and column 1 up.
            If FormatCombo.SelectedIndex = 1 Then
                ' columns
                If (DataGrid.Rows.Count > 1) Then
                    For i = 1 To DataGrid.Rows.Count - 1
                        DataGrid.SetCellStyle(i, DataGrid.Col, DataGrid.Styles(StringTable.StringLookup.GetText(38632)))
                    Next
                End If
            Else
                If (DataGrid.Rows.Count > 1) Then
                    For i = 1 To DataGrid.Rows.Count - 1
                        For j = 1 To (DataGrid.Cols.Count - 1)
                            DataGrid.SetCellStyle(i, j, DataGrid.Styles(StringTable.StringLookup.GetText(38632)))
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            ' Errors are recorded and shown the same way as in OnResetClick, and Finally still
            ' restores the cursor and ends the grid update.
            AppGlobal.LastError = StringTable.StringLookup.GetText(59882) & ex.ToString
            Dim strError As String = AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringTable.StringLookup.GetText(59941)), ex.Message, "")
            MessageBox.Show(strError, Application.ProductName & StringTable.StringLookup.GetText(1967) & FormResources.ErrorResources.GetString(StringTable.StringLookup.GetText(4793)), _
                             MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            DataGrid.EndUpdate()
        End Try
    End Sub

    Private Sub PickHighlightColor(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLinkLabel.LinkClicked
        Try
            ' The picker opens on the current colour of the highlight style, the same named style
            ' RunSearch applies to hits.
            ColorPicker.Color = DataGrid.Styles(StringTable.StringLookup.GetText(52933)).BackColor

            If (ColorPicker.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ColorPictureBox.BackColor = ColorPicker.Color
                ' On OK the swatch and the style change together; on cancel neither changes, so
                ' the swatch keeps matching the style.
                DataGrid.Styles(StringTable.StringLookup.GetText(52933)).BackColor = ColorPicker.Color
            End If
        Catch ex As Exception
            AppGlobal.LastError = StringTable.StringLookup.GetText(59996) & ex.ToString
            Dim objControl As DialogResult
            objControl = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringTable.StringLookup.GetText(60041)), ex.Message, ""), Application.ProductName & StringTable.StringLookup.GetText(1967) & FormResources.ErrorResources.GetString(StringTable.StringLookup.GetText(4793)), _
                                 MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OnSwatchClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorPictureBox.Click
        ' PickHighlightColor never reads its arguments, so passing Nothing for the event args is
        ' enough.
        PickHighlightColor(ColorPictureBox, Nothing)
    End Sub

End Class
End Namespace
