' Applies display, clipboard, sort and filter settings to the control's two C1FlexGrid views,
' DataGrid and RowDataGrid. Each Set method wraps its work in a Try that stores the exception text
' in AppGlobal.LastError and shows an informational message built from resource strings, so the
' error does not propagate. Sorting builds a DataView sort expression in the selected table's
' OrderByCustom and keeps a readable copy in DisplayOrderByCustom. It then applies the expression
' to the DefaultView of the DataTable bound to DataGrid. Several commands act on DataGrid only
' while DetailPanel is visible.
#Region " Imports "

Imports System.Text

Imports System.Data.SqlClient
Imports System.Environment
Imports Selvirix

Imports C1.Win.C1FlexGrid

#End Region

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region " Class Global Variables "

#End Region

#Region " Methods "
    ''' <summary>
    ''' Passes the flag straight to ZoomCellOn on _zoomCell, and any failure is reported in a
    ''' message box instead of thrown.
    ''' </summary>
    Public Sub SetTableCellZoom(ByVal TableCellZoom As Boolean)

        Try
            Me._zoomCell.ZoomCellOn = TableCellZoom


        Catch Ex As Exception
            ' The full exception text, stack included, goes to LastError, while the message box
            ' shows only Ex.Message formatted into a resource string.
            AppGlobal.LastError = "Error 48110 ucData.SetTableCellZoom " & Ex.ToString

            Dim AllMessage As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("48147"), Ex.Message, ""), Application.ProductName & " - " & Me.FormResources.ErrorResources.GetString("4793"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    ''' <summary>
    ''' Column 0 is sized to its content only when the flag is True and DetailPanel is visible; a
    ''' False argument leaves its width unchanged.
    ''' </summary>
    Public Sub SetShowRowNumber(ByVal ShowRowNumber As Boolean)

        Try
            If ShowRowNumber = True Then

                If Me.DetailPanel.Visible = True Then
                    Me.DataGrid.AutoSizeCol(0)
                End If

            End If

            ' This runs for both True and False, so column 0 is locked against user resizing
            ' whatever the argument.
            Me.DataGrid.Cols(0).AllowResizing = False

        Catch Ex As Exception
            AppGlobal.LastError = "Error 48450 ucData.SetShowRowNumber " & Ex.ToString

            Dim AllMessage As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("48505"), Ex.Message, ""), Application.ProductName & " - " & Me.FormResources.ErrorResources.GetString("4793"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    Public Sub SetTableWordWrap(ByVal TableWordWrap As Boolean)

        Try
            ' BeginUpdate suspends repainting while the style changes and the rows are
            ' re-measured, and the EndUpdate in Finally resumes it even when a step throws.
            Me.DataGrid.BeginUpdate()

            ' document word wrap is set to property value
            Me.DataGrid.Styles.Item("OpenTxt").WordWrap = TableWordWrap
            ' Row heights are recomputed because switching wrapping changes how many lines each
            ' "OpenTxt" cell needs.
            Me.DataGrid.AutoSizeRows()

        Catch Ex As Exception
            AppGlobal.LastError = "Error 48569 ucData.SetTableWordWrap " & Ex.ToString

            Dim AllMessage As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("48624"), Ex.Message, ""), Application.ProductName & " - " & Me.FormResources.ErrorResources.GetString("4793"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.DataGrid.EndUpdate()
        End Try


    End Sub

    Public Sub SetRowDataWordWrap(ByVal RowDataWordWrap As Boolean)

        Try
            ' Sets the width kept free to the right of column 1 when that column is stretched: 20
            ' by default, and 50 when a vertical scroll bar is showing.
            Dim ColumnResize As Integer = 20

            ' set width
            If Me._firstColumnWidth = -1 Then
                ' if recall not defined, then set name column to 50 percent
                Me.RowDataGrid.Cols(0).Width = Me.RowDataGrid.Width \ 2
            Else
                ' A stored width in _firstColumnWidth takes precedence, and -1 means no width is
                ' stored.
                Me.RowDataGrid.Cols(0).Width = Me._firstColumnWidth
            End If

            ' allow for scroll bar
            If Me.RowDataGrid.ScrollBarsVisible = ScrollBars.Vertical Or Me.RowDataGrid.ScrollBarsVisible = ScrollBars.Both Then
                ColumnResize = 50
            End If

            Me.RowDataGrid.BeginUpdate()

            ' document word wrap is set to property value
            Me.RowDataGrid.Styles.Item("OpenTxt").WordWrap = RowDataWordWrap

            ' With wrapping on, column 1 fills the remaining width so long values wrap inside it.
            ' For example, with a grid width of 600, no stored width and a vertical scroll bar,
            ' column 0 is 300 and column 1 is 600 - 300 - 50 = 250; without the scroll bar it
            ' would be 280. With wrapping off, column 1 is sized to its widest content instead.
            If RowDataWordWrap = True Then
                Me.RowDataGrid.Cols(1).Width = Me.RowDataGrid.Width - Me.RowDataGrid.Cols(0).Width - ColumnResize
            Else
                Me.RowDataGrid.AutoSizeCol(1)
            End If

            ' Heights are recalculated after the width change so that wrapped values show all
            ' their lines.
            Me.RowDataGrid.AutoSizeRows()
        Catch Ex As Exception
            AppGlobal.LastError = "Error 57201 ucData.SetRowDataWordWrap " & Ex.ToString

            Dim AllMessage As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("57260"), Ex.Message, ""), Application.ProductName & " - " & Me.FormResources.ErrorResources.GetString("4793"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.RowDataGrid.EndUpdate()
        End Try


    End Sub

    ''' <summary>
    ''' Translates the application's TALBETOR.ClipboardCopyModeEnum into the grid's
    ''' ClipboardCopyModeEnum and applies the same mode to both grids in each named case.
    ''' </summary>
    Public Sub SetClipboardCopyMode(ByVal ClipboardCopyMode As TALBETOR.ClipboardCopyModeEnum)

        Try
            Select Case ClipboardCopyMode
                Case TALBETOR.ClipboardCopyModeEnum.DataAndAllHeaders
                    Me.DataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndAllHeaders
                    Me.RowDataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndAllHeaders
                Case TALBETOR.ClipboardCopyModeEnum.DataAndRowHeaders
                    Me.DataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndRowHeaders
                    Me.RowDataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndRowHeaders
                Case TALBETOR.ClipboardCopyModeEnum.DataOnly
                    Me.DataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataOnly
                    Me.RowDataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataOnly
                Case TALBETOR.ClipboardCopyModeEnum.DataAndColumnHeaders
                    Me.DataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndColumnHeaders
                    Me.RowDataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndColumnHeaders
                ' Unknown turns clipboard copying off on both grids.
                Case TALBETOR.ClipboardCopyModeEnum.Unknown
                    Me.DataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.None
                    Me.RowDataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.None
                ' Any other value gets a different default for each grid: DataOnly for DataGrid
                ' and DataAndRowHeaders for RowDataGrid.
                Case Else
                    Me.DataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataOnly
                    Me.RowDataGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndRowHeaders
            End Select

            ' Focus returns to the grid recorded in _focusedControl, which is DataGrid unless that
            ' value is RowData.
            If Me._focusedControl = DataFocusControlEnum.RowData Then
                Me.RowDataGrid.Focus()
            Else
                Me.DataGrid.Focus()
            End If

        Catch Ex As Exception
            AppGlobal.LastError = "Error 47988 ucData.SetClipboardCopyMode " & Ex.ToString

            MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("48051"), Ex.Message, ""), Application.ProductName & " - " & Me.FormResources.ErrorResources.GetString("4793"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    ''' <summary>
    ''' Does nothing while DetailPanel is hidden.
    ''' </summary>
    Public Sub AutoSizeCols()
        If Me.DetailPanel.Visible = True Then
            Me.DataGrid.AutoSizeCols()
        End If
    End Sub

    Public Sub AutoSizeRows()

        If Me.DetailPanel.Visible = True Then

            ' Images are centred while AutoSizeRows measures the rows, and then every column is
            ' set to CenterTop, so afterwards all DataGrid columns show images top-aligned
            ' regardless of their earlier setting.
            For Each oCol As C1.Win.C1FlexGrid.Column In Me.DataGrid.Cols
                oCol.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            Next

            Me.DataGrid.AutoSizeRows()

            For Each oCol As C1.Win.C1FlexGrid.Column In Me.DataGrid.Cols
                oCol.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterTop
            Next

        End If

    End Sub

#Region " Sort "

    ''' <summary>
    ''' Sorts ascending on the DataGrid column selected by ColSel, and does nothing when no table is
    ''' selected.
    ''' </summary>
    Public Sub SortAscending()

        If Me._dataSettings.SelectedTable Is Nothing = False Then

            ' Multi-column sort appends the chosen column to the existing order, and single sort
            ' replaces it. OrderByCustom joins columns with commas, while DisplayOrderByCustom
            ' joins them with " then ". Name then Age gives "Name asc, Age asc" and "Name
            ' Asc then Age Asc".
            If Me._dataSettings.MultiColumnSort = True Then
                If Me._dataSettings.SelectedTable.OrderByCustom = "" Then
                    ' The first column of a multi-column sort starts both strings fresh, without a
                    ' leading separator.
                    Me._dataSettings.SelectedTable.OrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " asc"
                    Me._dataSettings.SelectedTable.DisplayOrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " Asc"
                ElseIf (" then " & Me._dataSettings.SelectedTable.OrderByCustom).Contains(", " & Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " desc") = False Then
                    ' resort
                    Me._dataSettings.SelectedTable.OrderByCustom = Me._dataSettings.SelectedTable.OrderByCustom & ", " & Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " asc"
                    Me._dataSettings.SelectedTable.DisplayOrderByCustom = Me._dataSettings.SelectedTable.DisplayOrderByCustom & " then " & Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " Asc"
                End If
            Else
                Me._dataSettings.SelectedTable.OrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " asc"
                Me._dataSettings.SelectedTable.DisplayOrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " Asc"
            End If

            ' pass sort to dataview
            CType(Me.DataGrid.DataSource, System.Data.DataTable).DefaultView.Sort = Me._dataSettings.SelectedTable.OrderByCustom
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SortAscending but uses desc in the expression and Desc in the display text. The
    ''' DataGrid DataSource must be a DataTable for the final cast to succeed.
    ''' </summary>
    Public Sub SortDescending()

        If Me._dataSettings.SelectedTable Is Nothing = False Then

            If Me._dataSettings.MultiColumnSort = True Then
                If Me._dataSettings.SelectedTable.OrderByCustom = "" Then
                    Me._dataSettings.SelectedTable.OrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " desc"
                    Me._dataSettings.SelectedTable.DisplayOrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " Desc"
                ElseIf (" then " & Me._dataSettings.SelectedTable.OrderByCustom).Contains(", " & Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " desc") = False Then
                    ' resort
                    Me._dataSettings.SelectedTable.OrderByCustom = Me._dataSettings.SelectedTable.OrderByCustom & ", " & Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " desc"
                    Me._dataSettings.SelectedTable.DisplayOrderByCustom = Me._dataSettings.SelectedTable.DisplayOrderByCustom & " then " & Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " Desc"
                End If
            Else
                Me._dataSettings.SelectedTable.OrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " desc"
                Me._dataSettings.SelectedTable.DisplayOrderByCustom = Me.DataGrid.Cols(Me.DataGrid.ColSel).Name & " Desc"
            End If

            ' pass sort to dataview
            CType(Me.DataGrid.DataSource, System.Data.DataTable).DefaultView.Sort = Me._dataSettings.SelectedTable.OrderByCustom
        End If

    End Sub

    ''' <summary>
    ''' Clears both sort strings and the view's Sort, so rows return to the order of the underlying
    ''' table, then blanks the status bar text.
    ''' </summary>
    Public Sub SortRemove()

        If Me._dataSettings.SelectedTable Is Nothing = False Then

            Me._dataSettings.SelectedTable.OrderByCustom = ""
            Me._dataSettings.SelectedTable.DisplayOrderByCustom = ""

            ' pass sort to dataview
            CType(Me.DataGrid.DataSource, System.Data.DataTable).DefaultView.Sort = ""

            Me.UpdateStatusBar("")

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Column filters are cleared only while DetailPanel is visible, but _filterActive is reset and
    ''' the status bar blanked in every case.
    ''' </summary>
    Public Sub FilterRemove()

        If Me.DetailPanel.Visible = True Then
            For Each oCol As Column In Me.DataGrid.Cols
                oCol.Filter = Nothing
            Next
        End If

        Me._filterActive = False
        Me.UpdateStatusBar("")

    End Sub
#End Region

End Class
End Namespace
