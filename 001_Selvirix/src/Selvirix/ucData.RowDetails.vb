' Keeps the side panels of the data view in step with the main DataGrid. The column lists and
' ribbon combos are filled from the grid's named columns, and choosing a column or spinning the
' row box moves the grid cursor. The current row or column is pushed into the row-data grid or the
' property editor. RefreshRowDetails and RefreshColumnDetails remember the last row or column
' shown in Static locals, so they rebuild only on a change unless called with Refresh=True. The
' selected NavigationBar panel decides whether any detail view is updated, and the row spin box
' uses _isSpinForward, set by the spin-button click handler, to skip hidden rows.
Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Modified Events"

    ''' <summary>
    ''' Fills three lists from the grid's named columns. ColumnList keeps grid order with each box
    ''' checked when the column is visible. ColsComboBox and the visibility dropdown both get the
    ''' names sorted alphabetically.
    ''' </summary>
    Private Sub PopulateRibbonColumns()
        Dim lstColumns As New List(Of String)
        Dim i As Integer = 0

        'Reset control
        ColumnList.Items.Clear()
        Me.ColsComboBox.Items.ClearAndDisposeItems()
        Me.ColsComboBox.Text = ""

        'Setup dropdown list with columns
        Dim cboVisColumns As System.Windows.Forms.ToolStripComboBox = DirectCast(Me.ExpressionToolStrip.Items(1), System.Windows.Forms.ToolStripDropDownButton).DropDownItems(0)
        cboVisColumns.Items.Clear()
        ' The hide-all entry always sits at index 0 and starts selected, so column names begin at
        ' index 1 of this combo.
        Dim intIdx As Integer = cboVisColumns.Items.Add(FormResources.MainResources.GetString("mnuHideAllColumns"))
        cboVisColumns.SelectedIndex = 0

        For Each colG1 As C1.Win.C1FlexGrid.Column In Me.DataGrid.Cols
            ' Columns with an empty Name are left out of every list, since they could not be found
            ' again by name.
            If colG1.Name <> "" Then
                lstColumns.Add(colG1.Name)
                Dim intChkIdx As Integer = ColumnList.Items.Add(colG1.Name, colG1.Visible)
            End If
        Next

        lstColumns.Sort()

        For Each colV As String In lstColumns
            Me.ColsComboBox.Items.Add(colV)
            ' Each item's Name is set to its text because OnRibbonColumnSelected looks the grid
            ' column up through SelectedItem.Name. The counter i tracks the index just added.
            With Me.ColsComboBox.Items.Item(i)
                .Name = colV
            End With
            intIdx = cboVisColumns.Items.Add(colV)
            i = i + 1
        Next
    End Sub

    Private Sub OnRibbonColumnSelected(sender As System.Object, e As System.EventArgs) Handles ColsComboBox.SelectedIndexChanged
        Try
            If _isSyncingColumnCombo = False Then
                ' Selection is ignored while _isSyncingColumnCombo is set.
                Me.DataGrid.Col = Me.DataGrid.Cols(Me.ColsComboBox.SelectedItem.Name).Index

                ' A hidden column cannot be shown in the grid, so its details are sent to the
                ' property editor instead. That happens only while the property panel is the
                ' selected one.
                If Me.DataGrid.Cols(Me.ColsComboBox.SelectedItem.Name).Visible = False Then
                    ShowColumnDetails(Me.DataGrid.Cols(Me.ColsComboBox.SelectedItem.Name).Index)
                End If
            End If
        Catch ex As Exception
            AppGlobal.LastError = "[LastError]" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrorProcessingCode"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ApplicationError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OnRowSpinValueChanged(sender As Object, e As System.EventArgs) Handles RowNumberBox.ValueChanged
        Try
            ' A null box means no row. Values beyond the last row index are ignored rather than
            ' clamped.
            If RowNumberBox.ValueIsNull = False Then
                If RowNumberBox.Value > (Me.DataGrid.Rows.Count - 1) Then
                    Exit Sub
                End If
                '***Dont change if same it CellEnter event handles it
                If DataGrid.Rows(Convert.ToInt32(RowNumberBox.Value)).Visible = True Then
                    Me.DataGrid.Row = Convert.ToInt32(RowNumberBox.Value)
                Else
                    ' When the requested row is hidden, the search steps one row at a time in the
                    ' direction of the last spin click. For example, spinning forward onto hidden
                    ' row 5 with row 6 hidden and row 7 visible writes 7 back to the box.
                    Dim intIncrement As Integer 'Need this incase first row is not visible
                    Dim i As Integer = Convert.ToInt32(RowNumberBox.Value)

                    If _isSpinForward = True Then
                        intIncrement = 1
                    Else
                        intIncrement = -1
                    End If

                    Do
                        i = i + intIncrement
                        ' The search never lands on row 0. Running off either end, such as
                        ' spinning back from hidden row 2 with row 1 hidden, clears the box to
                        ' null instead of keeping the hidden row.
                        If i < 1 Or i > Me.DataGrid.Rows.Count - 1 Then
                            RowNumberBox.ValueIsNull = True
                            Exit Do
                        ElseIf DataGrid.Rows(i).Visible = True Then
                            ' The visible row is written back to the box rather than to
                            ' DataGrid.Row, so the box shows the row that was actually chosen.
                            RowNumberBox.Value = i
                            Exit Do
                        End If
                    Loop
                End If
            End If
        Catch ex As Exception
            AppGlobal.LastError = "[LastError]" & ex.ToString
            Dim result As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrorProcessingCode"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ApplicationError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OnSpinButtonClick(sender As Object, e As System.EventArgs) Handles RowNumberBox.SpinButtonClick
        Try
            ' Only a Delta of exactly 1 counts as forward; any other delta makes the next
            ' hidden-row search go backward.
            If CType(e, C1.Win.C1Ribbon.SpinButtonClickEventArgs).Delta = 1 Then
                _isSpinForward = True
            Else
                _isSpinForward = False
            End If
        Catch ex As Exception
            AppGlobal.LastError = "[LastError]" & ex.ToString
            Dim result As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrorProcessingCode"), ex.Message, ""), Application.ProductName & " - " & FormResources.ErrorResources.GetString("ApplicationError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OnNavBarButtonClick(sender As Object, e As System.EventArgs) Handles NavigationBar.ButtonClick
        If CType(Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex), System.Windows.Forms.Control).Name = "pnlDataPictureView" Then
            _focusedControl = DataFocusControlEnum.RowData
        End If
    End Sub

    Private Sub ApplyPanelCollapseLayout(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles NavigationBar.CollapseButtonClick
        ' The Static is initialised from the splitter position on the first call only. After that
        ' it holds the width saved at the last collapse, which is restored on expand.
        Static expandedSplitterDistance As Integer = MainSplitContainer.SplitterDistance

        If NavigationBar.Collapsed = False Then
            NavigationBar.Dock = Windows.Forms.DockStyle.Fill
            MainSplitContainer.SplitterDistance = expandedSplitterDistance
            MainSplitContainer.IsSplitterFixed = False
        Else
            expandedSplitterDistance = MainSplitContainer.SplitterDistance
            NavigationBar.Dock = Windows.Forms.DockStyle.Left
            ' When collapsed, the splitter is pinned at Panel1MinSize and locked so the narrow bar
            ' cannot be dragged open.
            MainSplitContainer.SplitterDistance = MainSplitContainer.Panel1MinSize
            MainSplitContainer.IsSplitterFixed = True
        End If
    End Sub

    Private Sub RefreshRowDetails(Optional ByVal Refresh As Boolean = False)

        Static lastShownRow As Integer = -1

        If Refresh = True Then
            lastShownRow = -1
        End If

        With DataGrid
            ' The transposed row grid is rebuilt only when the picture-view panel is selected, a
            ' data row above 0 is current, and that row differs from the one last shown.
            If .DataSource IsNot Nothing AndAlso .Row > 0 And .Row <> lastShownRow And CType(Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex), System.Windows.Forms.Control).Name = "pnlDataPictureView" Then
                RowDataGrid.DataSource = CreateRowDataGrid(Me.DataGrid)
                lastShownRow = .Row
                ' Null-hiding runs only when the setting is on. Word wrap is reapplied on every
                ' rebuild because the grid is a new object each time.
                If _dataSettings.HideRowDataNullValues = True Then
                    ApplyRowVisibility(_dataSettings.HideRowDataNullValues)
                End If

                SetRowDataWordWrap(_dataSettings.RowDataWordWrap)
            End If
        End With
    End Sub

    Private Sub RefreshColumnDetails(Optional ByVal Refresh As Boolean = False)
        Static lastShownColumn As Integer = -1

        If Refresh = True Then
            lastShownColumn = -1
        End If

        'Only have header selected once per column to avoid moving column headers.
        With DataGrid
            If .DataSource IsNot Nothing AndAlso .Col > 0 And .Col <> lastShownColumn And CType(Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex), System.Windows.Forms.Control).Name = cNavPropertyLinks Then
                ' With no selected table, or an SQL-editor table, a GridColumnLayout snapshot of
                ' the current column is shown. Other tables go through the name-based
                ' ShowColumnDetails.
                If _dataSettings.SelectedTable Is Nothing OrElse _dataSettings.SelectedTable.DataTableType = TALBETOR.DataTableTypeEnum.SQLEditor Then
                    Dim column As New TALBETOR.GridColumnLayout
                    column.Caption = Me.DataGrid.Cols(Me.DataGrid.Col).Caption
                    column.Index = Me.DataGrid.Cols(Me.DataGrid.Col).Index
                    column.Name = Me.DataGrid.Cols(Me.DataGrid.Col).Name
                    column.Visible = Me.DataGrid.Cols(Me.DataGrid.Col).Visible
                    column.Width = Me.DataGrid.Cols(Me.DataGrid.Col).Width

                    column.Font = Me.DataGrid.Cols(Me.DataGrid.Col).Style.Font
                    column.Format = Me.DataGrid.Cols(Me.DataGrid.Col).Format
                    Me.PropertyEditor.SelectedObject = column
                Else
                    ShowColumnDetails(Me.DataGrid.Cols(Me.DataGrid.Col).Name)
                End If

                ' The column is recorded even when the name-based path was taken, so reselecting
                ' it does nothing until Refresh=True.
                lastShownColumn = .Col
            End If
        End With
    End Sub

    Private Sub ShowColumnDetails(ByVal ColumnIndex As Integer)
        With DataGrid
            ' Unlike RefreshColumnDetails, this keeps no memory of the last column, so it updates
            ' the editor on every call that passes the index and panel checks.
            If .DataSource IsNot Nothing AndAlso ColumnIndex > 0 And CType(Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex), System.Windows.Forms.Control).Name = cNavPropertyLinks Then
                If _dataSettings.SelectedTable Is Nothing OrElse _dataSettings.SelectedTable.DataTableType = TALBETOR.DataTableTypeEnum.SQLEditor Then
                    Dim column As New TALBETOR.GridColumnLayout
                    column.Caption = Me.DataGrid.Cols(ColumnIndex).Caption
                    column.Index = Me.DataGrid.Cols(ColumnIndex).Index
                    column.Name = Me.DataGrid.Cols(ColumnIndex).Name
                    column.Visible = Me.DataGrid.Cols(ColumnIndex).Visible
                    column.Width = Me.DataGrid.Cols(ColumnIndex).Width

                    ' Font and Format come from the grid's current column, not from ColumnIndex.
                    ' When called from OnRibbonColumnSelected, the current column has just been
                    ' moved to that same index.
                    column.Font = Me.DataGrid.Cols(Me.DataGrid.Col).Style.Font
                    column.Format = Me.DataGrid.Cols(Me.DataGrid.Col).Format
                    ' The Expression lookup assumes DataSource is a DataTable holding a column
                    ' with the grid column's name; otherwise the cast or lookup throws.
                    column.Expression = CType(Me.DataGrid.DataSource, DataTable).Columns(Me.DataGrid.Cols(ColumnIndex).Name).Expression
                    Me.PropertyEditor.SelectedObject = column

                Else
                    ShowColumnDetails(Me.DataGrid.Cols(ColumnIndex).Name)
                End If

            End If
        End With
    End Sub

    Private Function CreateRowDataGrid(ByRef SourceGrid As C1.Win.C1FlexGrid.C1FlexGrid) As C1.Win.C1FlexGrid.C1FlexGrid
        'Have to recreate FlexGrid to avoid a bug in setting the DataSource to the same as that used by DataGrid
        Dim rowGrid As C1.Win.C1FlexGrid.C1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid

        ' The grid is transposed: each source column becomes a row, with caption in column 0 and
        ' value in column 1. A five-column source gives five rows, where row 0 is the header and
        ' rows 1–4 hold source columns 1–4.
        rowGrid.Rows.Count = SourceGrid.Cols.Count
        rowGrid.Cols.Count = 2

        rowGrid(0, 0) = FormResources.MainResources.GetString("lblColumnHeading")
        rowGrid(0, 1) = FormResources.MainResources.GetString("lblColumnData")

        rowGrid.Rows.DefaultSize = 16
        rowGrid.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        For i As Integer = 1 To SourceGrid.Cols.Count - 1
            rowGrid.Rows(i).Visible = SourceGrid.Cols(i).Visible
            ' UserData keeps the column's own visibility beside the row's Visible flag, so the
            ' original state survives if the row is later hidden.
            rowGrid.Rows(i).UserData = SourceGrid.Cols(i).Visible
            rowGrid.Rows(i).DataType = SourceGrid.Cols(i).DataType
            rowGrid.Rows(i).Format = SourceGrid.Cols(i).Format

            ' A RowDataFontSize of -1 keeps each column's font unchanged. Any other value keeps
            ' the family and style but replaces the size.
            If FormResources.ApplicatonSettings.MainForm.RowDataFontSize = -1 Then
                rowGrid.Rows(i).Style.Font = SourceGrid.Cols(i).Style.Font
            Else
                rowGrid.Rows(i).Style.Font = New Font(SourceGrid.Cols(i).Style.Font.FontFamily, FormResources.ApplicatonSettings.MainForm.RowDataFontSize, SourceGrid.Cols(i).Style.Font.Style)
            End If

            rowGrid(i, 0) = SourceGrid.Cols(i).Caption
        Next

        For y As Integer = 1 To SourceGrid.Cols.Count - 1
            ' Values are read from SourceGrid.Row, so the caller must have a valid data row
            ' current, which RefreshRowDetails checks with Row > 0.
            rowGrid(y, 1) = SourceGrid(SourceGrid.Row, y)
        Next

        If FormResources.ApplicatonSettings.MainForm.RowDataFontSize = -1 Then
            rowGrid.Font = SourceGrid.Font
        Else
            rowGrid.Font = New Font(SourceGrid.Font.FontFamily, FormResources.ApplicatonSettings.MainForm.RowDataFontSize)
        End If

        Return rowGrid
    End Function

    Private Sub OnSplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitContainer.SplitterMoved
        Try
            ' Word wrap is recomputed after a resize only while the picture-view panel is
            ' selected. Any exception here is swallowed without a message.
            If Me.NavigationBar.SelectedPanel IsNot Nothing Then
                If CType(Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex), System.Windows.Forms.Control).Name = "pnlDataPictureView" Then
                    SetRowDataWordWrap(_dataSettings.RowDataWordWrap)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
End Namespace
