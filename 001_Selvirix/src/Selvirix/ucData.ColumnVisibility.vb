' Manages a data grid's table loading, column and row visibility, and auto-search settings inside
' a user control. LoadTable binds a cached table to DataGrid and then runs the layout, expression
' and ribbon steps in a fixed order while _ignoreSelectionChange holds back selection handling.
' Column visibility is stored in each grid column's UserData, so ApplyColumnVisibility can restore
' it later, and the check-list handlers all end by refreshing the row and column detail views.
' Most handlers catch their own exceptions, record them in AppGlobal.LastError and show a message
' box rather than rethrowing.
Option Strict Off
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports TALBETOR
Imports System.Data
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    Private Sub OnSelectedPanelChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavigationBar.SelectedPanelChanged
        ' SelectedButtonIndex is negative when no panel is selected, so the guard avoids indexing
        ' Panels with -1; only the picture-view panel and the property-links panel trigger a
        ' refresh.
        If NavigationBar.SelectedButtonIndex >= 0 Then
            Select Case NavigationBar.Panels(NavigationBar.SelectedButtonIndex).Name
                Case "pnlDataPictureView"
                    RefreshRowDetails(False)
                Case cNavPropertyLinks
                    RefreshColumnDetails(False)
            End Select
        End If
    End Sub

    Private Sub LoadTable(ByVal DisplayModeGroup As String)
        ' There is no Catch here, so a failure propagates to the caller; the Finally only makes
        ' sure selection handling is switched back on.
        Try
            Dim DT As New TALBETOR.CDataTable
            Me.Cursor = Cursors.WaitCursor
            SwitchView("Preparing code book...")

            'remove all items
            Me.ColsComboBox.Items.ClearAndDisposeItems()
            ' Suppresses selection-change handling while the grid is rebound and resized, so no
            ' handler runs against a half-loaded table.
            _ignoreSelectionChange = True

            Me.DataGrid.Cols.Frozen = 0
            Me.DataGrid.Rows.Frozen = 0

            ' Tables are cached in _dataSet by name: the schema collection is fetched from the
            ' data source only the first time a group is shown, and later calls reuse the cached
            ' table.
            If _dataSet.Tables.IndexOf(DisplayModeGroup) < 0 Then
                _dataSet.Tables.Add( _
                   TALBETOR.DataUtils.GetSchemaCollection(DisplayModeGroup, _dataSettings.DataSource))
            End If

            Me.DataGrid.DataSource = _dataSet.Tables(DisplayModeGroup)

            'Add current code book in combobox list
            With DT
                .DataTableType = DataTableTypeEnum.Metadata 'CodeBook 
                .DisplayName = DisplayModeGroup
                .TableName = DisplayModeGroup
                .DataSource = _dataSettings.DataSource
            End With
            ' The metadata descriptor becomes the selected table, which ApplyTableLayout uses
            ' further down, so it must be set before that call.
            _dataSettings.SelectedTable = DT
            StatusLabel3.Text = FormResources.MainResources.GetString("Growup") & "- " & DisplayModeGroup

            'Auto size columns on load
            With DataGrid
                If _dataSettings.AutoSizeColumnsOnLoad Then .AutoSizeCols()
                If _dataSettings.TableWordWrap Then
                    SetTableWordWrap(_dataSettings.TableWordWrap)
                End If
                ' Column 0 is the fixed row-header column, so it is kept from being resized.
                If .Cols.Count > 0 Then .Cols(0).AllowResizing = False
                ' Row 0 is the header row, so the last data row index is Count - 1; with 11 grid
                ' rows the box allows up to 10.
                RowNumberBox.Maximum = .Rows.Count - 1
                ' Moves the cursor to the first data row when there is at least one; with only the
                ' header row the cursor stays put.
                If .Rows.Count > 1 Then .Row = 1
            End With
            SwitchView("Ready..")
            LoadExpressions()
            ApplyTableLayout(_dataSettings.SelectedTable)
            PopulateRibbonColumns()

            ' Re-enabled before the manual OnGridSelectionChanged call so that call actually
            ' updates the views for row 1.
            _ignoreSelectionChange = False

            OnGridSelectionChanged(DataGrid, Nothing)
            UpdateStatusBar("8. Select columns/rows and update")
            RestoreColumnPosition()
        Finally
            _ignoreSelectionChange = False
        End Try
    End Sub
    Private Sub ColumnCheckedChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ColumnList.ItemCheck
        Try

            ' With Option Strict Off the CheckState converts to Boolean: Unchecked (0) hides the
            ' column and any non-zero state shows it. The same value is saved in UserData so
            ' ApplyColumnVisibility can restore it.
            DataGrid.Cols(ColumnList.Items.Item(e.Index).ToString()).Visible = e.NewValue
            DataGrid.Cols.Item(ColumnList.Items.Item(e.Index).ToString()).UserData = CBool(e.NewValue)
            ' The detail views are refreshed after every single check change, so they always
            ' reflect the current column set.
            RefreshRowDetails(True)
            RefreshColumnDetails(True)
            RaiseStateChanged(ItemStateEnum.Changed)
        Catch ex As System.Exception

            AppGlobal.LastError = "ucCheckAllCol_Click: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileDoColSel"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub
    Private Sub UncheckAllColumns(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim i As Int32

            ' SetItemChecked raises ItemCheck, so ColumnCheckedChanged does the per-column grid
            ' work; this loop only drives it, then refreshes once more at the end.
            For i = 0 To ColumnList.Items.Count - 1
                ColumnList.SetItemChecked(i, False)
            Next
            RefreshRowDetails(True)
            RefreshColumnDetails(True)
            RaiseStateChanged(ItemStateEnum.Changed)

        Catch ex As System.Exception

            AppGlobal.LastError = "ucCheckAllCol_Click: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileDoColSel"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub


    Private Sub CheckAllColumns(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim i As Int32
            ' Mirrors UncheckAllColumns: each SetItemChecked raises ItemCheck, which updates the
            ' matching grid column and its UserData.
            For i = 0 To ColumnList.Items.Count - 1

                ColumnList.SetItemChecked(i, True)
            Next

            RefreshRowDetails(True)
            RefreshColumnDetails(True)
            RaiseStateChanged(ItemStateEnum.Changed)
        Catch ex As System.Exception

            AppGlobal.LastError = "ucUnCheckAllCol_Click: " & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileDoColSel"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub
    Private Sub ApplyColumnVisibility()
        Dim i As Int32
        Try
            For i = 0 To Me.DataGrid.Cols.Count - 1
                ' Columns whose UserData was never set by the check list keep whatever visibility
                ' they already have.
                If Not DataGrid.Cols(i).UserData Is Nothing Then

                    DataGrid.Cols(i).Visible = CBool(DataGrid.Cols(i).UserData)

                End If

            Next

        Catch ex As System.Exception

            AppGlobal.LastError = "ucRestoreColVisible: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("RestColIfyFail"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub ApplyRowVisibility(ByVal Hide As Boolean)
        Try
            Dim i As Integer

            ' Row visibility only matters while the picture-view panel is shown, so it returns
            ' early for any other panel.
            If NavigationBar.Panels(NavigationBar.SelectedButtonIndex).Name <> "pnlDataPictureView" Then Exit Sub

            ' BeginUpdate suspends repainting during the loop; the Finally block guarantees
            ' EndUpdate even when an exception is shown.
            RowDataGrid.BeginUpdate()

            If Hide Then
                ' Row 0 is skipped as the header. A row stays visible only if its column 1 holds a
                ' non-empty string; a Nothing or empty value falls through and hides the row.
                For i = 1 To RowDataGrid.Rows.Count - 1
                    If Not RowDataGrid(i, 1) Is Nothing Then
                        If RowDataGrid(i, 1).ToString <> "" Then
                            Continue For
                        End If
                    End If
                    RowDataGrid.Rows(i).Visible = False
                Next

            Else
                For i = 1 To RowDataGrid.Rows.Count - 1
                    ' When not hiding, each row's UserData flag decides visibility; a row whose
                    ' UserData is Nothing converts to False and is hidden.
                    If CBool(RowDataGrid.Rows(i).UserData) Then
                        RowDataGrid.Rows(i).Visible = True
                    Else
                        RowDataGrid.Rows(i).Visible = False
                    End If
                Next
            End If

        Catch ex As System.Exception

            AppGlobal.LastError = "ucHideRowHeaders: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("RowHeVisibFail"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            RowDataGrid.EndUpdate()

        End Try

    End Sub

    Private Sub OnGridStateRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            RefreshRowDetails(True)
        Catch ex As System.Exception

            AppGlobal.LastError = "UcRestoreRowData: " & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileDoRowSel"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub HideNullRowDataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Only stores the setting; the rows are not re-hidden here. A sender that is not a
            ' ToolStripButton fails the cast and lands in the Catch.
            _dataSettings.HideRowDataNullValues = CType(sender, ToolStripButton).Checked
        Catch ex As System.Exception

            AppGlobal.LastError = "ucRibbonCheckBoxArrowKeyMove_Click: " & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileTryArrowKey"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub RowDataWordWrapChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            _dataSettings.RowDataWordWrap = CType(sender, ToolStripButton).Checked
        Catch ex As System.Exception

            AppGlobal.LastError = "ucRibbonCheckBoxWorField_Click: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileDoWordWrap"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


    Private Sub AutoSearchModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortComboBox.SelectedIndexChanged
        Try
            ' Index 1 searches from the cursor, index 2 from the top, and any other index,
            ' including 0 or -1, turns auto-search off.
            Select Case SortComboBox.SelectedIndex
                Case 1
                    Me.DataGrid.AutoSearch = AutoSearchEnum.FromCursor
                Case 2
                    Me.DataGrid.AutoSearch = AutoSearchEnum.FromTop
                Case Else
                    Me.DataGrid.AutoSearch = AutoSearchEnum.None
            End Select
            'reseting focus on ucData form
            Dim bl As Boolean = Me.DataGrid.Focus()

        Catch ex As System.Exception

            AppGlobal.LastError = "ucRbAutoSearchWithMe_SelectedIndexChanged: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileGetAutoSeType"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub UpdateSliderToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomTrackBar.Scroll
        Try
            ' Any error while setting the tooltip is ignored on purpose by the empty Catch below.
            _toolTip.SetToolTip(ZoomTrackBar, ZoomTrackBar.Value.ToString & " " & FormResources.MainResources.GetString("Second"))
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub AutoSearchDelayChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomTrackBar.ValueChanged
        Try
            ' The slider and AutoSearchDelay are both in seconds.
            DataGrid.AutoSearchDelay = ZoomTrackBar.Value
            ' The label repeats the delay in words so the user sees the current value without
            ' hovering over the slider.
            ZoomLabel.Text = FormResources.MainResources.GetString("TimeBetweenKeyP") & " : " & ZoomTrackBar.Value.ToString & " " & FormResources.MainResources.GetString("Second") & ".."
            'reseting focus on ucData form
            Dim bl As Boolean = Me.DataGrid.Focus()

        Catch ex As System.Exception

            AppGlobal.LastError = "ucRbTbAutoSearchWithMe_ValueChanged: " & ex.ToString
            Dim dr As DialogResult
            dr = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("MsWhileGetKeyInte"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("errLine"), _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps FilterComboBox as a most-recent-first list: the current text moves to position 0, and
    ''' items that already exist are moved rather than duplicated.
    ''' </summary>
    Private Sub AddOrSelectComboItem()
        Dim nSelectedIndex As Integer = -1
        Dim j As Integer = 0
        While j < FilterComboBox.Items.Count
            ' Matching is exact and case-sensitive, so "Abc" and "abc" are kept as separate
            ' entries.
            If FilterComboBox.Items(j).ToString = FilterComboBox.Text Then
                nSelectedIndex = j
                Exit While
            End If
            j = j + 1
        End While
        Dim cSelectedValue As String
        If nSelectedIndex = -1 Then
            'if not found then insert it at top
            FilterComboBox.Items.Insert(0, FilterComboBox.Text)
        Else
            cSelectedValue = FilterComboBox.Items(nSelectedIndex).ToString
            ' Example: items {"a","b","c"} with text "c" match at index 2; removing it and
            ' inserting at 0 gives {"c","a","b"}.
            FilterComboBox.Items.RemoveAt(nSelectedIndex)
            'now add it at top
            FilterComboBox.Items.Insert(0, cSelectedValue)
            ' The text is set again because removing the matching item can change what the combo
            ' box shows.
            FilterComboBox.Text = cSelectedValue
        End If

    End Sub


End Class
End Namespace
