' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. AutoSearch: typed characters search the current column for a
' cell whose text starts with them (ignoring case), from the cursor row or the first scrollable
' row, and move the cursor there; a pause longer than AutoSearchDelay seconds starts a new search.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid

        Private _searchText As String = ""
        Private _lastSearchKey As Date = Date.MinValue

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse AutoSearch = AutoSearchEnum.None OrElse Char.IsControl(e.KeyChar) OrElse _col < _cols.Fixed Then Return
            If (Date.Now - _lastSearchKey).TotalSeconds > AutoSearchDelay Then _searchText = ""
            _lastSearchKey = Date.Now
            _searchText &= e.KeyChar
            Dim first = If(AutoSearch = AutoSearchEnum.FromCursor, Math.Max(Row, _rows.Fixed), _rows.Fixed)
            For r = first To _rows.Items.Count - 1
                If _rows.Items(r).Visible AndAlso GetDataDisplay(r, _col).StartsWith(_searchText, StringComparison.CurrentCultureIgnoreCase) Then
                    SetCursor(r, _col, r, _col, True)
                    Exit For
                End If
            Next
            e.Handled = True
        End Sub

    End Class

End Namespace
