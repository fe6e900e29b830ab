' Applies edits made in the PropertyEditor to the grid column under the cursor, and saves the
' grid's column layout into the control's data settings. HandleGridPropertyChanged uses the
' changed item's label to pick which setting of DataGrid.Cols(DataGrid.Col) to update, then raises
' a Changed state. Any exception is recorded in AppGlobal.LastError and shown in a message box.
' SaveLayout finds or creates the layout for the current table in _dataSettings.Layouts, then
' rewrites that layout's column list from the grid, with _isSavingLayout set for the duration.
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports TALBETOR
Imports System.Drawing.Design
Imports System.Runtime.InteropServices

Namespace Selvirix
Partial Public Class ucData
    Inherits UserControl

    Private Sub HandleGridPropertyChanged(s As Object, ea As PropertyValueChangedEventArgs) Handles PropertyEditor.PropertyValueChanged
        Try
            ' The label of the edited property row selects the case; a label matching none of the
            ' TALBETOR constants changes nothing but still raises the Changed state below.
            Dim cLabel As String = ea.ChangedItem.Label
            Select Case cLabel
                Case TALBETORCaption
                    ' An empty value is ignored, so a column caption is never set to a blank
                    ' string.
                    If ea.ChangedItem.Value.ToString <> "" Then
                        DataGrid.Cols(DataGrid.Col).Caption = ea.ChangedItem.Value.ToString
                    End If
                Case TALBETORFont
                    DataGrid.Cols(DataGrid.Col).Style.Font = CType(ea.ChangedItem.Value, Font)
                Case TALBETORFontFamily
                    ' A Font's settings cannot be changed in place, so each case builds a new Font
                    ' that copies the two settings it is not editing from the column's current
                    ' font.
                    DataGrid.Cols(DataGrid.Col).Style.Font = New Font(ea.ChangedItem.Value.ToString,
                        DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                        DataGrid.Cols(DataGrid.Col).Style.Font.Style)
                Case TALBETORFontSize
                    DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                        CSng(ea.ChangedItem.Value),
                        DataGrid.Cols(DataGrid.Col).Style.Font.Style)
                Case TALBETORFontStyleBold
                    ' Each style flag is set with Or and cleared with And Not, so the other flags
                    ' stay as they were. For example, Bold|Italic is 1|2 = 3; clearing Bold gives
                    ' 3 And Not 1 = 2, which is Italic alone.
                    If ea.ChangedItem.Value.ToString = TALBETORTrue Then
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style Or FontStyle.Bold)
                    Else
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style And Not FontStyle.Bold)
                    End If
                Case TALBETORFontStyleItalic
                    If ea.ChangedItem.Value.ToString = TALBETORTrue Then
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style Or FontStyle.Italic)
                    Else
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style And Not FontStyle.Italic)
                    End If
                Case TALBETORFontStyleStrikeOut
                    If ea.ChangedItem.Value.ToString = TALBETORTrue Then
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style Or FontStyle.Strikeout)
                    Else
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style And Not FontStyle.Strikeout)
                    End If
                Case TALBETORFontStyleUnderline
                    If ea.ChangedItem.Value.ToString = TALBETORTrue Then
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style Or FontStyle.Underline)
                    Else
                        DataGrid.Cols(DataGrid.Col).Style.Font = New Font(DataGrid.Cols(DataGrid.Col).Style.Font.FontFamily,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Size,
                                                                      DataGrid.Cols(DataGrid.Col).Style.Font.Style And Not FontStyle.Underline)
                    End If
                Case TALBETORFormat
                    DataGrid.Cols(DataGrid.Col).Format = ea.ChangedItem.Value.ToString
                Case TALBETORVisible
                    ' An empty value leaves visibility, the column list and the cursor as they
                    ' are.
                    If ea.ChangedItem.Value.ToString <> "" Then
                        DataGrid.Cols(DataGrid.Col).Visible = CBool(ea.ChangedItem.Value)
                        ' Keeps the checked state in ColumnList in step with the grid by matching
                        ' the item's text to the column name; only the first match is updated.
                        For cListIndex As Integer = 0 To ColumnList.Items.Count - 1
                            If ColumnList.Items.Item(cListIndex).ToString = DataGrid.Cols(DataGrid.Col).Name Then
                                ColumnList.SetItemChecked(cListIndex, DataGrid.Cols(DataGrid.Col).Visible)
                                Exit For
                            End If
                        Next
                        ' The current column was just hidden, so the cursor is moved to a visible
                        ' column to the right if there is one, and otherwise to the left.
                        If Not DataGrid.Cols(DataGrid.Col).Visible Then 'We, the grid will be moving on to another cell
                            Dim bMoved As Boolean = False
                            For cIndex As Integer = DataGrid.Col + 1 To DataGrid.Cols.Count - 1 'First try to move right
                                If DataGrid.Cols(cIndex).Visible Then
                                    DataGrid.Col = cIndex
                                    bMoved = True
                                    Exit For
                                End If
                            Next
                            If Not bMoved Then
                                ' The leftward search stops at index 1, so column 0 is never
                                ' chosen. If no other column is visible, DataGrid.Col stays on the
                                ' hidden column. For example, hiding column 4 when no visible
                                ' column lies to its right checks columns 3, 2 and 1 in that
                                ' order.
                                For cIndex As Integer = DataGrid.Col - 1 To 1 Step -1
                                    If DataGrid.Cols(cIndex).Visible Then 'Move left
                                        DataGrid.Col = cIndex
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
            End Select
            ' Raised after every handled edit so that listeners mark the item as changed.
            RaiseStateChanged(ItemStateEnum.Changed)
        Catch ex As Exception
            ' The handler name is stored with the full exception text, and the user sees only
            ' ex.Message.
            AppGlobal.LastError = "m_Grid_PropertyValueChanged" & vbCrLf & ex.ToString
            MessageBox.Show(
                AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("GeneralFormException"),
                                      ex.Message,
                                      ""),
                Application.ProductName & vbTab & FormResources.ErrorResources.GetString("QuestionCaption"),
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
        End Try
    End Sub

#Region "Grid Layout"

    ''' <summary>
    ''' Has no Catch, so any exception passes to the caller; the Finally block still clears
    ''' _isSavingLayout.
    ''' </summary>
    Private Sub SaveLayout(ByRef cDataTable As CDataTable)
        Try
            ' With no data source or an Unknown table type there is nothing to save, so the method
            ' returns before any layout is looked up or created.
            If DataGrid.DataSource Is Nothing Then
                Exit Sub
            End If
            If cDataTable.DataTableType = DataTableTypeEnum.Unknown Then
                Exit Sub
            End If

            Dim oGridLayout As New GridLayout
            Dim oGridColumnLayout As New GridColumnLayout

            ' Set while the layout is being written and cleared in Finally, including on the early
            ' returns above and on exceptions.
            _isSavingLayout = True

            oGridLayout.DataTableType = cDataTable.DataTableType
            ' Concatenating with "" turns a Nothing name into an empty string, so the stored names
            ' are never Nothing.
            oGridLayout.Catalog = cDataTable.CatalogName & ""
            oGridLayout.Schema = cDataTable.SchemaName & ""
            oGridLayout.Table = cDataTable.TableName & ""

            ' The layout filled in above is replaced by the result of this search;
            ' MatchesSelectedTable decides which stored layout belongs to the current table.
            oGridLayout = _dataSettings.Layouts.Find(AddressOf MatchesSelectedTable)

            ' If no layout matches, a new one named "Standard" is created for this table and added
            ' to the settings, so the steps below always have a layout to write to.
            If oGridLayout Is Nothing Then
                oGridLayout = New GridLayout
                oGridLayout.DataTableType = cDataTable.DataTableType
                oGridLayout.Catalog = cDataTable.CatalogName & ""
                oGridLayout.Schema = cDataTable.SchemaName & ""
                oGridLayout.Table = cDataTable.TableName & ""
                oGridLayout.Name = "Standard"
                _dataSettings.Layouts.Add(oGridLayout)
            End If

            oGridLayout.FrozenCols = DataGrid.Cols.Frozen
            oGridLayout.FrozenRows = DataGrid.Rows.Frozen
            ' The column list is rebuilt from scratch each time, so columns no longer in the grid
            ' do not stay in the saved layout.
            oGridLayout.Columns.Clear()
            For Each cColumn As C1.Win.C1FlexGrid.Column In DataGrid.Cols
                ' Skips the fixed header columns. With Fixed = 1, column 0 is skipped and every
                ' column from index 1 onward is saved.
                If cColumn.Index > DataGrid.Cols.Fixed - 1 Then
                    oGridColumnLayout = New GridColumnLayout
                    oGridColumnLayout.Name = cColumn.Name
                    oGridColumnLayout.Caption = cColumn.Caption
                    ' The column's current grid index is stored, so the saved layout keeps the
                    ' column order as it was at save time.
                    oGridColumnLayout.Index = cColumn.Index
                    oGridColumnLayout.Visible = cColumn.Visible
                    oGridColumnLayout.Width = cColumn.Width
                    ' A font is recorded only when the column has both a style and a font;
                    ' otherwise the layout's Font is left at its default.
                    If cColumn.Style IsNot Nothing Then
                        If cColumn.Style.Font IsNot Nothing Then
                            oGridColumnLayout.Font = cColumn.Style.Font
                        End If
                    End If
                    oGridColumnLayout.Format = cColumn.Format
                    oGridLayout.Columns.Add(oGridColumnLayout)
                End If
            Next
        Finally
            _isSavingLayout = False
        End Try
    End Sub

#End Region


End Class
End Namespace
