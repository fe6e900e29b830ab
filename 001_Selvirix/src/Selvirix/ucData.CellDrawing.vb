' Reshapes the text that the data grid draws in its cells, applies a chosen data source to the
' control, hides rows of the grid that fail a search filter, and handles column-width tracking and
' copying on the row grid. Each time the grid owner-draws a cell, the draw handler may write a row
' number into the last fixed column. It then rewrites string cells through a small command
' language held in the column's Format, and the first command that matches is the only one
' applied. In External or Internal mode, applying a source stores it, reports its name through the
' registered callbacks, refreshes the view and raises a changed state. Filtering and the key
' handler act on the grids directly.
Imports TALBETOR


Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Declare Events"
#End Region

#Region "Declare Variables"
    '------------------------------------------
    '------------------------------------------
#End Region

    '-------------------------------------------------------------------------------

#Region "Event Handler"

    ' FlexGrid Custom Draw Event
    Private Sub DrawCellText(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles DataGrid.OwnerDrawCell
        '-----------------------------------------------------------------------------
        ' Row Number
        If Me._dataSettings.ShowRowNumber Then
            ' Row numbers go only in the last fixed column and only on rows past the fixed ones,
            ' counting from 1: with one fixed row, grid row 1 shows "1" and row 5 shows "5".
            If e.Row >= Me.DataGrid.Rows.Fixed And e.Col = Me.DataGrid.Cols.Fixed - 1 Then
                Dim rowNo As Integer = e.Row - Me.DataGrid.Rows.Fixed + 1
                e.Text = rowNo.ToString
            End If
        End If

        '-----------------------------------------------------------------------------
        ' Format
        Dim strFormat As String = Me.DataGrid.Cols(e.Col).Format

        ' Row 0 is never reformatted. Only cells in columns whose data type is String, with
        ' non-empty text and a non-empty column Format, go through the commands below.
        If e.Row > 0 Then
            If Me.DataGrid.Cols(e.Col).DataType Is Type.GetType("System.String") Then
                If e.Text.ToString <> "" Then
                    If strFormat <> "" Then
                        ' An exception in any command, such as a non-numeric argument or an index
                        ' past the end of the text, is swallowed by the Catch. Each branch
                        ' computes its value before assigning e.Text, so on failure the cell draws
                        ' its text as it was.
                        Try
                            ' set default Case
                            strFormat = strFormat.Replace("Cd", "Ct")
                            '
                            If strFormat.Contains("CtQ") Then
                                ' "Cd" was turned into "Ct" just above, so a format holding "CdQ"
                                ' or "CtQ" acts as a template and every occurrence takes the cell
                                ' text: "[CtQ]" with "abc" shows "[abc]". That Replace changes
                                ' every "Cd" in the whole format, arguments included.
                                e.Text = strFormat.Replace("CtQ", e.Text)
                            ElseIf strFormat.ToUpper = "U" Then
                                ' U, L and T must each be the whole format, compared without
                                ' regard to case: U upper-cases, L lower-cases and T trims the
                                ' text.
                                e.Text = e.Text.ToUpper
                            ElseIf strFormat.ToUpper = "L" Then
                                e.Text = e.Text.ToLower
                            ElseIf strFormat.ToUpper = "T" Then
                                e.Text = e.Text.Trim
                            ElseIf strFormat.ToUpper.StartsWith("LS(") Then
                                ' Arguments are read from index 10 of the format up to its last
                                ' ")" and split on commas. One argument returns the text from that
                                ' start index. Two give start and length, so "2,3" on "abcdef"
                                ' shows "cde".
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(10)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 0 Then
                                    e.Text = e.Text.Substring(CInt(msgParts(0).Trim))
                                Else
                                    e.Text = e.Text.Substring(CInt(msgParts(0).Trim), CInt(msgParts(1).Trim))
                                End If
                            ElseIf strFormat.ToUpper = "RV" Then
                                ' StrReverse turns "abc" into "cba".
                                e.Text = StrReverse(e.Text)
                            ElseIf strFormat.ToUpper.StartsWith("RP(") Then
                                ' Arguments start at index 8 and must be exactly two, the search
                                ' text and its replacement; any other count leaves the text alone.
                                ' Both have "Ct" changed to "TS" and are not trimmed, so spaces
                                ' around the comma become part of them. "a,b" on "banana" shows
                                ' "bbnbnb".
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(8)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 1 Then
                                    msgParts(0) = msgParts(0).Replace("Ct", "TS")
                                    msgParts(1) = msgParts(1).Replace("Ct", "TS")
                                    e.Text = e.Text.Replace(msgParts(0), msgParts(1))
                                End If
                            ElseIf strFormat.ToUpper.StartsWith("PR(") Then
                                ' Arguments start at index 8 and the first is the total width, so
                                ' width 6 on "42" shows "    42". A second argument sets the fill
                                ' character, and CChar keeps only its first character, so "6,0"
                                ' shows "000042". A width no larger than the text leaves it
                                ' unchanged.
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(8)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 0 Then
                                    e.Text = e.Text.PadLeft(CInt(msgParts(0).Trim))
                                Else
                                    msgParts(1) = msgParts(1).Replace("Ct", "TS")
                                    e.Text = e.Text.PadLeft(CInt(msgParts(0).Trim), CChar(msgParts(1)))
                                End If
                            ElseIf strFormat.ToUpper.StartsWith("PL(") Then
                                ' This works like the previous command but reads from index 9 and
                                ' uses PadRight, so the fill goes after the text: "6,*" on "42"
                                ' shows "42****".
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(9)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 0 Then
                                    e.Text = e.Text.PadRight(CInt(msgParts(0).Trim))
                                Else
                                    msgParts(1) = msgParts(1).Replace("Ct", "TS")
                                    e.Text = e.Text.PadRight(CInt(msgParts(0).Trim), CChar(msgParts(1)))
                                End If
                            ElseIf strFormat.ToUpper.StartsWith("SU(") Then
                                ' With one argument, everything from that index is dropped, so "3"
                                ' on "abcdef" shows "abc". Two arguments give start and count, so
                                ' "1,2" shows "adef".
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(7)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 0 Then
                                    e.Text = e.Text.Remove(CInt(msgParts(0).Trim))
                                Else
                                    e.Text = e.Text.Remove(CInt(msgParts(0).Trim), CInt(msgParts(1).Trim))
                                End If
                            ElseIf strFormat.ToUpper.StartsWith("IU(") Then
                                ' Exactly two arguments are needed: the position, then the text to
                                ' insert, which is not trimmed. "2,-" on "abcd" shows "ab-cd".
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(7)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 1 Then
                                    msgParts(1) = msgParts(1).Replace("Ct", "TS")
                                    e.Text = e.Text.Insert(CInt(msgParts(0).Trim), msgParts(1))
                                End If
                            ElseIf strFormat.ToUpper.StartsWith("EV(") Then
                                ' Arguments start at index 10 and must be exactly five: the search
                                ' text, then four T/F flags for case-sensitive matching, keeping
                                ' the match, clearing the cell when nothing is found, and trimming
                                ' the result. Flags are trimmed and compared without regard to
                                ' case. An empty search text or any flag other than T or F stops
                                ' the command, and the cell draws unchanged.
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(10)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 4 Then
                                    Dim argsValid As Boolean = True
                                    Dim matchCase As Boolean = False
                                    Dim keepMatch As Boolean = False
                                    Dim clearIfNotFound As Boolean = False
                                    Dim trimResult As Boolean = False
                                    '............................................................................................
                                    If msgParts(0).Trim = "" Then
                                        argsValid = False
                                    Else
                                        msgParts(0) = msgParts(0).Replace("Ct", "TS")
                                    End If
                                    If argsValid Then
                                        If msgParts(1).ToUpper.Trim = "T" Then
                                            matchCase = True
                                        ElseIf msgParts(1).ToUpper.Trim = "F" Then
                                            matchCase = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If
                                    If argsValid Then
                                        If msgParts(2).ToUpper.Trim = "T" Then
                                            keepMatch = True
                                        ElseIf msgParts(2).ToUpper.Trim = "F" Then
                                            keepMatch = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If
                                    If argsValid Then
                                        If msgParts(3).ToUpper.Trim = "T" Then
                                            clearIfNotFound = True
                                        ElseIf msgParts(3).ToUpper.Trim = "F" Then
                                            clearIfNotFound = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If
                                    If argsValid Then
                                        If msgParts(4).ToUpper.Trim = "T" Then
                                            trimResult = True
                                        ElseIf msgParts(4).ToUpper.Trim = "F" Then
                                            trimResult = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If

                                    '............................................................................................
                                    If argsValid Then
                                        Dim matchIndex As Integer
                                        If matchCase Then
                                            matchIndex = e.Text.IndexOf(msgParts(0))
                                        Else
                                            ' Without case matching, both the text and the search
                                            ' are upper-cased before searching.
                                            matchIndex = e.Text.ToUpper.IndexOf(msgParts(0).ToUpper)
                                        End If
                                        ' Only a match after the first character cuts the text. A
                                        ' match at index 0 takes the Else branch, the same as no
                                        ' match. With "key=value", search "=" and the keep-match
                                        ' flag F, matchIndex is 3, moves past the match to 4, and the
                                        ' cell shows "value". With the flag T it shows "=value".
                                        If matchIndex > 0 Then
                                            If keepMatch = False Then matchIndex = matchIndex + msgParts(0).Length
                                            e.Text = e.Text.Substring(matchIndex, e.Text.Length - matchIndex)
                                            If trimResult Then
                                                e.Text = e.Text.Trim
                                            End If
                                        Else
                                            ' With the clear flag F, a missing match or one at
                                            ' index 0 leaves the text as it is.
                                            If clearIfNotFound Then
                                                e.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                            ElseIf strFormat.ToUpper.StartsWith("ST(") Then
                                ' This takes the same five arguments as the previous command, read
                                ' from index 11. It cuts off the text after the match instead of
                                ' the text before it.
                                Dim msgBuff As String = strFormat.Remove(strFormat.LastIndexOf(")")).Substring(11)
                                Dim msgParts() As String = msgBuff.Split(",")
                                If msgParts.GetUpperBound(0) = 4 Then
                                    Dim argsValid As Boolean = True
                                    Dim matchCase As Boolean = False
                                    Dim keepMatch As Boolean = False
                                    Dim clearIfNotFound As Boolean = False
                                    Dim trimResult As Boolean = False
                                    '............................................................................................
                                    If msgParts(0).Trim = "" Then
                                        argsValid = False
                                    Else
                                        msgParts(0) = msgParts(0).Replace("Ct", "TS")
                                    End If
                                    If argsValid Then
                                        If msgParts(1).ToUpper.Trim = "T" Then
                                            matchCase = True
                                        ElseIf msgParts(1).ToUpper.Trim = "F" Then
                                            matchCase = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If
                                    If argsValid Then
                                        If msgParts(2).ToUpper.Trim = "T" Then
                                            keepMatch = True
                                        ElseIf msgParts(2).ToUpper.Trim = "F" Then
                                            keepMatch = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If
                                    If argsValid Then
                                        If msgParts(3).ToUpper.Trim = "T" Then
                                            clearIfNotFound = True
                                        ElseIf msgParts(3).ToUpper.Trim = "F" Then
                                            clearIfNotFound = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If
                                    If argsValid Then
                                        If msgParts(4).ToUpper.Trim = "T" Then
                                            trimResult = True
                                        ElseIf msgParts(4).ToUpper.Trim = "F" Then
                                            trimResult = False
                                        Else
                                            argsValid = False
                                        End If
                                    End If

                                    '............................................................................................
                                    If argsValid Then
                                        Dim matchIndex As Integer
                                        If matchCase Then
                                            matchIndex = e.Text.IndexOf(msgParts(0))
                                        Else
                                            matchIndex = e.Text.ToUpper.IndexOf(msgParts(0).ToUpper)
                                        End If
                                        ' A match at index 0 again counts as not found. With
                                        ' "key=value", search "=" and keep-match F, Remove(3)
                                        ' leaves "key". With T the index moves past the match to 4
                                        ' and the cell shows "key=". The keep flag works the
                                        ' opposite way round from the previous command: here
                                        ' moving the index keeps the match.
                                        If matchIndex > 0 Then
                                            If keepMatch Then matchIndex = matchIndex + msgParts(0).Length
                                            e.Text = e.Text.Remove(matchIndex)
                                            If trimResult Then
                                                e.Text = e.Text.Trim
                                            End If
                                        Else
                                            If clearIfNotFound Then
                                                e.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Catch
                            ' do nothing
                        End Try
                    End If
                End If
            End If
        End If

        '-----------------------------------------------------------------------------
    End Sub

    'Data Source
    Private Sub ApplyDataSource(ByRef nDataSource As CDataSource)
        '-----------------------------------------------------------------------------
        If _dataSettings.DataControlMode = DataSourceModeEnum.External OrElse _dataSettings.DataControlMode = DataSourceModeEnum.Internal Then
            ' This runs only in External or Internal mode; in any other mode the call changes
            ' nothing, not even ActiveSource. ActiveSource takes the new value even when it is
            ' Nothing, and the callback then receives an empty name.
            ActiveSource = nDataSource
            If nDataSource Is Nothing Then
                If _displayNameChanged IsNot Nothing Then _displayNameChanged.Invoke("")
            Else
                ' The tab's settings are named after the source: the recent-source link shows this name.
                _dataSettings.Name = nDataSource.DisplayName
                If _displayNameChanged IsNot Nothing Then _displayNameChanged.Invoke(nDataSource.DisplayName)
                ' Each callback runs only if one is registered. The profile handler gets the
                ' settings after their Name was set, so it sees the new name. The view refresh
                ' runs after both callbacks.
                If _profileChangedHandler IsNot Nothing Then _profileChangedHandler.Invoke(_dataSettings)
                UpdateSourceView(True)
            End If
            ' The changed state is raised both when the source is cleared and when a new one is
            ' set.
            RaiseStateChanged(ItemStateEnum.Changed)
            '-----------------------------------------------------------------------------
        End If
    End Sub

    ''' <summary>
    ''' Applies the text of the search box as a contains filter to the rows of the table grid.
    ''' </summary>
    Private Sub btnApplyFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FilterRows(SearchBox.Text)
    End Sub

    'Filter Data
    Private Sub FilterRows(ByVal nfilterPattern As String)
        Dim _Row, _Col, i As Integer
        Dim isShow As Boolean = False
        ' The filter's operator is the numeric value 7 cast to ConditionOperator, and its
        ' parameter is the pattern. A row stays visible if the filter accepts any one of its
        ' cells.
        Dim myfilter As New C1.Win.C1FlexGrid.ConditionFilter
        myfilter.Condition1.Operator = CType(7, C1.Win.C1FlexGrid.ConditionOperator)
        myfilter.Condition1.Parameter = nfilterPattern

        ' Turns OffService Updating  
        DataGrid.BeginUpdate()

        ' Both loops start at 1, so row 0 and column 0 are skipped however many fixed rows or
        ' columns the grid has. BeginUpdate and EndUpdate around the loop keep the grid from
        ' repainting for each changed row.
        For _Row = 1 To DataGrid.Rows.Count - 1
            isShow = False
            For _Col = 1 To DataGrid.Cols.Count - 1
                ' The column loop stops at the first cell that passes, so later cells of that row
                ' are not tested.
                If myfilter.Apply(DataGrid(_Row, _Col)) Then
                    isShow = True
                    i = i + 1
                    Exit For
                End If
            Next
            ' Every row is set visible or hidden on each call, so a new pattern also brings back
            ' rows that an earlier pattern hid.
            DataGrid.Rows(_Row).Visible = isShow
        Next

        ' Turns Service Updating ON
        DataGrid.EndUpdate()
    End Sub

    Private Sub CaptureFirstColumnWidth(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles RowDataGrid.AfterResizeColumn
        ' Only resizing column 0 updates the stored width; resizing other columns leaves
        ' _firstColumnWidth as it was.
        If e.Col = 0 Then
            _firstColumnWidth = RowDataGrid.Cols(0).Width
        End If
    End Sub

    Private Sub HandleCopyKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RowDataGrid.KeyDown
        Try
            ' Only Ctrl+C and Ctrl+X are handled; every other key passes through untouched.
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.C, Keys.X
                        Dim _mode As C1.Win.C1FlexGrid.ClipboardCopyModeEnum = RowDataGrid.ClipboardCopyMode
                        ' For a single selected cell, the grid's own Copy runs with
                        ' ClipboardCopyMode set to None for that one call. The previous mode is
                        ' then restored, so later copies use the mode that was set before.
                        If RowDataGrid.Selection.IsSingleCell Then
                            RowDataGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.None
                            RowDataGrid.Copy()
                            RowDataGrid.ClipboardCopyMode = _mode
                            e.SuppressKeyPress = True
                        Else

                            ' For a selection of several cells only Ctrl+C is taken over, with the
                            ' clipboard text built by AppGlobal.GetClipRange with False as its
                            ' second argument. Ctrl+X on such a selection is not suppressed and
                            ' goes on to the grid.
                            If e.KeyCode = Keys.C Then
                                Clipboard.SetText(AppGlobal.GetClipRange(RowDataGrid, False))
                                e.SuppressKeyPress = True
                            End If
                        End If

                End Select
            End If
        Finally

        End Try
    End Sub

#End Region

End Class
End Namespace
