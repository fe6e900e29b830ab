' Three button handlers run the same guarded search on the grid, differing only in the mode passed
' to RunSearch (1, 0 or 2). Each first needs non-empty text in FilterComboBox and a selected cell
' with row and column of at least 1. It then suspends grid redraw with a wait cursor, calls
' RunSearch and then AddOrSelectComboItem. A fourth handler copies the selected cell's displayed
' text into FilterComboBox so it can serve as the search value, and a hover handler sets that
' button's tooltip. Failures are recorded in AppGlobal.LastError and reported in a message box.
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Private Global Variables"

#End Region


#Region "Conditional Filtering"
    Private Sub ApplyFirstFilter(sender As System.Object, e As EventArgs) Handles BrowseButton.Click
        Try
            ' Empty filter text returns at once without any message, so no search runs and the
            ' cursor stays as it was.
            If FilterComboBox.Text = "" Then Exit Sub
            ' Row and Col below 1 count as no usable cell, so index 0 and the -1 of an empty
            ' selection are both rejected before any search.
            If DataGrid.Row < 1 Then
                Dim result As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("SELECT_CELL"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf DataGrid.Col < 1 Then
                MessageBox.Show(FormResources.MainResources.GetString("SELECT_COLUMN"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            ' BeginUpdate stops repainting while RunSearch changes the grid; the matching
            ' EndUpdate is in Finally so drawing resumes even if the search throws.
            Me.DataGrid.BeginUpdate()
            ' Mode 1 here; the other two buttons pass 0 and 2 into the same search.
            Me.RunSearch(1)
            ' Reached only when RunSearch returned without throwing, so a failed search leaves the
            ' combo box list as it was.
            Me.AddOrSelectComboItem()

        Catch ex As Exception
            ' The full ex.ToString, with stack trace, goes to LastError, while the user sees only
            ' ex.Message.
            AppGlobal.LastError = String.Concat("Error applying first filter - ", ex.ToString)
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERROR_FILTERING"), ex.Message, "Conditional Filtering"), _
                        Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            Me.DataGrid.EndUpdate()
        End Try

    End Sub

    Private Sub ApplySecondFilter(sender As System.Object, e As EventArgs) Handles CancelButton.Click
        Try
            If FilterComboBox.Text = "" Then Exit Sub
            If DataGrid.Row < 1 Then
                MessageBox.Show(FormResources.MainResources.GetString("SELECT_CELL"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf DataGrid.Col < 1 Then
                Dim result As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("SELECT_COLUMN"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.DataGrid.BeginUpdate()
            ' Mode 0: the same checks and update bracket as the first filter, differing only in
            ' this argument.
            Me.RunSearch(0)
            Me.AddOrSelectComboItem()

        Catch ex As Exception
            AppGlobal.LastError = String.Concat("Error applying second filter - ", ex.ToString)
            Dim result As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERROR_FILTERING"), ex.Message, "Conditional Filtering"), _
                                                        Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            Me.DataGrid.EndUpdate()
        End Try

    End Sub

    Private Sub ApplyThirdFilter(sender As System.Object, e As EventArgs) Handles HelpButton2.Click
        Try
            Dim lMatches As Integer = 0
            Dim bNumeric As Boolean = False
            Dim CustomerFilter As New ConditionFilter

            If FilterComboBox.Text = "" Then Exit Sub
            If DataGrid.Row < 1 Then
                Dim result As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("SELECT_CELL"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf DataGrid.Col < 1 Then
                MessageBox.Show(FormResources.MainResources.GetString("SELECT_COLUMN"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.DataGrid.BeginUpdate()
            ' Mode 2; CustomerFilter, lMatches and bNumeric above are not passed into the search.
            Me.RunSearch(2)
            Me.AddOrSelectComboItem()

        Catch ex As Exception
            AppGlobal.LastError = String.Concat("Error applying third filter - ", ex.ToString)
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERROR_FILTERING"), ex.Message, "Conditional Filtering"), _
                                        Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            Me.DataGrid.EndUpdate()
        End Try

    End Sub
#End Region

    Private Sub SelectCellText(sender As Object, e As EventArgs) Handles HelpButton.Click
        Try
            ' Both indexes must be at least 1; with no selection, for example Row = -1, the combo
            ' text is left unchanged.
            If Me.DataGrid.Col > 0 And Me.DataGrid.Row > 0 Then
                ' GetDataDisplay gives the cell's formatted text, so the filter value matches what
                ' the user sees, for example a formatted number rather than the raw stored value.
                Me.FilterComboBox.Text = Me.DataGrid.GetDataDisplay(Me.DataGrid.Row, Me.DataGrid.Col).ToString()
            End If
        Catch ex As Exception
            AppGlobal.LastError = String.Concat("Error selecting cell value - ", ex.ToString)
            Dim result As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERROR_BUILDING_QUERY"), ex.Message, "Changing Cell Values"), _
                                                         Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Private Sub ShowButtonToolTip(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.MouseHover
        Try
            ' Any exception is swallowed, so a tooltip failure never interrupts the hover.
            _toolTip.SetToolTip(Me.HelpButton, FormResources.MainResources.GetString("BTN_FILTER_TOOLTIP"))
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
