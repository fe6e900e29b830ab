' Routes the data view's styling, settings and export commands to its grids and to the shared
' export dialog. ApplyVisualStyle maps the main form's ribbon style onto the navigation bar and
' both grids, and CopyDataSettings loads the application's data options into _dataSettings. Each
' export method picks a source from the focused control and the selected navigation panel, hands
' it to the default frmExport instance with its own mode key, and shows it modally. The export key
' is chosen by the calling method, and the source by the state of the control at the moment of the
' call.
#Region "Imports"

Imports C1.Win.C1FlexGrid
Imports System.Text
Imports System.Data.OleDb
Imports TALBETOR

#End Region

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Properties"

#End Region

#Region "Form Controls"

#End Region

#Region "Form Controls (Appearance)"

    ''' <summary>
    ''' The order matters here: the navigation bar's style is set before its BackColor is read for
    ''' the detail panel, and DataGrid's style is set before RowDataGrid copies it.
    ''' </summary>
    Friend Sub ApplyVisualStyle()

        ' The status bar takes the ribbon style value directly; only the navigation bar and the
        ' grids need the per-case mapping below.
        With Me.StatusBar
            .VisualStyle = Me.FormResources.ApplicatonSettings.MainForm.VisualStyle
        End With

        ' The grids have no Office2010 or Windows7 styles, so those cases fall back to the
        ' matching Office2007 grid style. Windows7 also uses Office2010Blue for the navigation
        ' bar. A style not listed leaves all three controls unchanged.
        Select Case Me.FormResources.ApplicatonSettings.MainForm.VisualStyle

            Case C1.Win.C1Ribbon.VisualStyle.Office2007Black
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                ' Only the black styles give the combo box an opaque inner text color; every other
                ' case uses Transparent.
                Me.ColsComboBox.ForeColorInner = Color.Black
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Me.ColsComboBox.ForeColorInner = Color.Transparent
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Silver
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Silver
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                Me.ColsComboBox.ForeColorInner = Color.Transparent
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                ' The panel header font is replaced only in the Office2010 and Windows7 cases; the
                ' Office2007 cases keep whatever header font is already set.
                Me.NavigationBar.PanelHeaderFont = New Drawing.Font(StringLookup.GetString(55078), 12, FontStyle.Bold)
                Me.ColsComboBox.ForeColorInner = Color.Black
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Me.NavigationBar.PanelHeaderFont = New Drawing.Font(StringLookup.GetString(55078), 12, FontStyle.Bold)
                Me.ColsComboBox.ForeColorInner = Color.Transparent
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Silver
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                Me.NavigationBar.PanelHeaderFont = New Drawing.Font(StringLookup.GetString(55078), 12, FontStyle.Bold)
                Me.ColsComboBox.ForeColorInner = Color.Transparent
            Case C1.Win.C1Ribbon.VisualStyle.Windows7
                Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
                Me.DataGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Me.NavigationBar.PanelHeaderFont = New Drawing.Font(StringLookup.GetString(55078), 12, FontStyle.Bold)
                Me.ColsComboBox.ForeColorInner = Color.Transparent
        End Select

        If Me.FormResources.ApplicatonSettings.MainForm.UseDefaultControlBackground = True Then
            Me.DetailPanel.BackColor = SystemColors.Control
            Me.MainSplitContainer.BackColor = SystemColors.Control
        Else
            ' This is derived from the navigation bar colour, which the Select above has just set,
            ' so the background follows the chosen style. The split container then copies the
            ' panel so the two match.
            Me.DetailPanel.BackColor = ControlPaint.LightLight(Me.NavigationBar.BackColor)
            Me.MainSplitContainer.BackColor = Me.DetailPanel.BackColor
        End If

        Me.RowDataGrid.VisualStyle = Me.DataGrid.VisualStyle
        Me.DataGrid.Font = Me.FormResources.ApplicatonSettings.MainForm.TableFont
        ' A RowDataFontSize of -1 means the row view shares the table font. Any other value keeps
        ' the table's font family but uses that size, so 10 gives the table family at 10 points.
        If Me.FormResources.ApplicatonSettings.MainForm.RowDataFontSize = -1 Then
            Me.RowDataGrid.Font = Me.DataGrid.Font
        Else
            Me.RowDataGrid.Font = New Font(Me.DataGrid.Font.FontFamily, Me.FormResources.ApplicatonSettings.MainForm.RowDataFontSize)
        End If

        ' The row detail view is rebuilt only when its navigation panel is the one showing, so the
        ' new fonts and styles reach it without rebuilding a hidden view.
        If Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex).Name = StringLookup.GetString(26169) Then
            Me.RefreshRowDetails(True)
        End If

        ' The editing permissions are read again on each call, so a settings change takes effect
        ' the next time this method runs.
        Me.DataGrid.AllowAddNew = Me.FormResources.ApplicatonSettings.MainForm.TableAllowAddNew
        Me.DataGrid.AllowDelete = Me.FormResources.ApplicatonSettings.MainForm.TableAllowDelete
        Me.DataGrid.AllowEditing = Me.FormResources.ApplicatonSettings.MainForm.TableAllowEditing

        ' The data sources control styles itself, so this call must stay last to follow the same
        ' settings.
        Me.DataSourcesControl.ApplyVisualStyle()

    End Sub

    ''' <summary>
    ''' This assigns the current application data options one by one into _dataSettings. Changes
    ''' made to the application settings later do not appear here until this method runs again.
    ''' </summary>
    Friend Sub CopyDataSettings()

        With Me._dataSettings
            .AutoSizeColumnsOnLoad = Me.FormResources.ApplicatonSettings.Data.AutoSizeColumnsOnLoad
            .DataClipboardCopyMode = Me.FormResources.ApplicatonSettings.Data.DataClipboardCopyMode
            .DataLoadManual = Me.FormResources.ApplicatonSettings.Data.DataLoadManual
            .DataTreeAutoExpandCols = Me.FormResources.ApplicatonSettings.Data.DataTreeAutoExpandCols
            .DataTreeColSortParam = Me.FormResources.ApplicatonSettings.Data.DataTreeColSortParam
            .DataTreeDateOnly = Me.FormResources.ApplicatonSettings.Data.DataTreeDateOnly
            .DataTreeSortCols = Me.FormResources.ApplicatonSettings.Data.DataTreeSortCols
            .DataTreeSortValues = Me.FormResources.ApplicatonSettings.Data.DataTreeSortValues
            .DataTreeValSortParam = Me.FormResources.ApplicatonSettings.Data.DataTreeValSortParam
            .HideRowDataNullValues = Me.FormResources.ApplicatonSettings.Data.HideRowDataNullValues
            .MultiColumnSort = Me.FormResources.ApplicatonSettings.Data.MultiColumnSort
            .ShowRowNumber = Me.FormResources.ApplicatonSettings.Data.ShowRowNumber
            .TableCellZoom = Me.FormResources.ApplicatonSettings.Data.TableCellZoom
            .TableWordWrap = Me.FormResources.ApplicatonSettings.Data.TableWordWrap
            .TreeValueDisplayOption = Me.FormResources.ApplicatonSettings.Data.TreeValueDisplayOption
        End With

    End Sub

#End Region

#Region "Form Controls (Menu)"

    Friend Sub ExportGridView()

        ' The row view is exported only when it has focus and its panel is the one selected.
        ' Because VB's And evaluates both sides, the selected panel is looked up even when focus
        ' is elsewhere.
        If (Me._focusedControl = DataFocusControlEnum.RowData) And (Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex).Name = StringLookup.GetString(26169)) Then
            ' The default form instance keeps the first FormResources it receives and is never
            ' given them again.
            If My.Forms.frmExport.FormResources Is Nothing Then
                My.Forms.frmExport.FormResources = Me.FormResources
            End If
            My.Forms.frmExport.Grid = Me.RowDataGrid
            My.Forms.frmExport.ExportMode = StringLookup.GetString(6927)
            My.Forms.frmExport.ShowDialog()
        Else
            ' A hidden table grid means there is nothing to export, so the user gets a message
            ' from MainResources instead of the dialog.
            If Me.DataGrid.Visible = True Then
                If My.Forms.frmExport.FormResources Is Nothing Then
                    My.Forms.frmExport.FormResources = Me.FormResources
                End If
                My.Forms.frmExport.Grid = Me.DataGrid
                My.Forms.frmExport.ExportMode = StringLookup.GetString(6927)
                Dim DialogResult As DialogResult = My.Forms.frmExport.ShowDialog
            Else
                MessageBox.Show(Me.FormResources.MainResources.GetString(StringLookup.GetString(1508)), Me.FormResources.MainResources.GetString(StringLookup.GetString(1541)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This follows the same routing as ExportGridView, but passes a different export mode key.
    ''' </summary>
    Friend Sub ExportGridViewResult()

        If (Me._focusedControl = DataFocusControlEnum.RowData) And (Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex).Name = StringLookup.GetString(26169)) Then
            If My.Forms.frmExport.FormResources Is Nothing Then
                My.Forms.frmExport.FormResources = Me.FormResources
            End If
            My.Forms.frmExport.Grid = Me.RowDataGrid
            My.Forms.frmExport.ExportMode = StringLookup.GetString(6938)
            Dim DialogResult As DialogResult = My.Forms.frmExport.ShowDialog
        Else
            If Me.DataGrid.Visible = True Then
                If My.Forms.frmExport.FormResources Is Nothing Then
                    My.Forms.frmExport.FormResources = Me.FormResources
                End If
                My.Forms.frmExport.Grid = Me.DataGrid
                My.Forms.frmExport.ExportMode = StringLookup.GetString(6938)
                Dim DialogResult As DialogResult = My.Forms.frmExport.ShowDialog
            Else
                Dim DialogResult As DialogResult = MessageBox.Show(Me.FormResources.MainResources.GetString(StringLookup.GetString(1508)), Me.FormResources.MainResources.GetString(StringLookup.GetString(1541)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This follows the same routing again with a third mode key, so frmExport decides what to take
    ''' from the grid it is given.
    ''' </summary>
    Friend Sub ExportGridCells()

        If (Me._focusedControl = DataFocusControlEnum.RowData) And (Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex).Name = StringLookup.GetString(26169)) Then
            If My.Forms.frmExport.FormResources Is Nothing Then
                My.Forms.frmExport.FormResources = Me.FormResources
            End If
            My.Forms.frmExport.Grid = Me.RowDataGrid
            My.Forms.frmExport.ExportMode = StringLookup.GetString(6953)
            Dim DialogResult As DialogResult = My.Forms.frmExport.ShowDialog
        Else
            If Me.DataGrid.Visible = True Then
                If My.Forms.frmExport.FormResources Is Nothing Then
                    My.Forms.frmExport.FormResources = Me.FormResources
                End If
                My.Forms.frmExport.Grid = Me.DataGrid
                My.Forms.frmExport.ExportMode = StringLookup.GetString(6953)
                My.Forms.frmExport.ShowDialog()
            Else
                Dim DialogResult As DialogResult = MessageBox.Show(Me.FormResources.MainResources.GetString(StringLookup.GetString(1508)), Me.FormResources.MainResources.GetString(StringLookup.GetString(1541)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the grid exports, this passes a DataTable through ExportTable rather than a grid,
    ''' built from the row view or taken from FilteredTable.
    ''' </summary>
    Friend Sub ExportTableDataSet()

        If (Me._focusedControl = DataFocusControlEnum.RowData) And (Me.NavigationBar.Panels(Me.NavigationBar.SelectedButtonIndex).Name = StringLookup.GetString(26169)) Then
            If My.Forms.frmExport.FormResources Is Nothing Then
                My.Forms.frmExport.FormResources = Me.FormResources
            End If

            Dim rowDataTable As DataTable
            Dim workArray(1) As String
            rowDataTable = New DataTable
            Dim column As System.Data.DataColumn
            ' Row 0 of the row grid is its header, so its two cells become the column names after
            ' RemoveCharacters with AlphaNumeric. If both headers reduce to the same name,
            ' Columns.Add raises a duplicate-name exception.
            column = rowDataTable.Columns.Add(AppGlobal.RemoveCharacters(Me.RowDataGrid(0, 0).ToString, SetCharacterEnum.AlphaNumeric), Type.GetType(StringLookup.GetString(55089)))
            column = rowDataTable.Columns.Add(AppGlobal.RemoveCharacters(Me.RowDataGrid(0, 1).ToString, SetCharacterEnum.AlphaNumeric), Type.GetType(StringLookup.GetString(55089)))

            Dim rows As System.Data.DataRow
            ' Data starts at row 1 and hidden rows are skipped. A five-row grid with row 3 hidden
            ' gives a table of rows 1, 2 and 4, three rows in all.
            For rowIndex As Integer = 1 To Me.RowDataGrid.Rows.Count - 1
                If Me.RowDataGrid.Rows(rowIndex).Visible = True Then
                    workArray(0) = Me.RowDataGrid(rowIndex, 0).ToString
                    workArray(1) = Me.RowDataGrid(rowIndex, 1).ToString
                    ' The workArray buffer is reused, but Rows.Add reads its values into the new
                    ' row, so overwriting it on the next pass does not change rows already added.
                    rows = rowDataTable.Rows.Add(workArray)
                End If
            Next

            ' AcceptChanges marks every built row as Unchanged, so the table reaches the dialog
            ' with no pending additions.
            rowDataTable.AcceptChanges()
            ' The table name is the selected table's name with the row panel's name appended,
            ' which sets it apart from a full-table export.
            rowDataTable.TableName = Me._dataSettings.SelectedTable.TableName & StringLookup.GetString(26169)

            My.Forms.frmExport.ExportTable = rowDataTable
            My.Forms.frmExport.ExportMode = StringLookup.GetString(6962)
            Dim DialogResult As DialogResult = My.Forms.frmExport.ShowDialog
        Else

            If Me.DataGrid.Visible = True Then
                If My.Forms.frmExport.FormResources Is Nothing Then
                    My.Forms.frmExport.FormResources = Me.FormResources
                End If

                ' For the table grid the export takes FilteredTable, not the grid's own rows.
                My.Forms.frmExport.ExportTable = Me.FilteredTable
                My.Forms.frmExport.ExportMode = StringLookup.GetString(6962)
                My.Forms.frmExport.ShowDialog()
            Else
                Dim DialogResult As DialogResult = MessageBox.Show(Me.FormResources.MainResources.GetString(StringLookup.GetString(1508)), Me.FormResources.MainResources.GetString(StringLookup.GetString(1541)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        End If

    End Sub

#End Region

End Class
End Namespace
