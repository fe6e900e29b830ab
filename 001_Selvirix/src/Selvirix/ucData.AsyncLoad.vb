' Loads grid data on a BackgroundWorker and applies it to the control on the UI thread.
' FetchTableData picks a query from the type of the selected tree node's Tag (whole table,
' filtered value or SQL editor script) and returns a DataTable, an affected-row count (Long) or an
' error message (String) in e.Result. ApplyLoadedData branches on that result type: it shows text
' for a String or Long, or binds the table and reapplies layout. ShowProgress reports worker
' progress, OnActionButtonClick starts or cancels a load depending on the button Tag, and
' ValidateTreeSelection blocks node changes while the worker is busy.
Imports System.ComponentModel
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region " Load Asynchroniously "
    ''' <summary>
    ''' Runs on the worker thread. A Tag type that matches no case leaves _dt as the empty DataTable
    ''' created below, so an empty table is bound rather than Nothing.
    ''' </summary>
    Private Sub FetchTableData(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles LoadWorker.DoWork
        Dim _dt As New DataTable
        Dim _returnLongVal As Long
        Dim _tvwArgNode As TreeNode = CType(e.Argument, TreeNode)
        Dim _dv As CDataValue = Nothing
        ' Marks the SQL editor path, the only one where a Nothing table is replaced by the row
        ' count.
        Dim _isFromSQLEditor = False

        _returnLongVal = 0

        Try
            ' Types are compared by FullName, so only these exact types match; a subclass of one
            ' of them falls through every case.
            Select Case _tvwArgNode.Tag.GetType.FullName

                Case GetType(CDataTable).FullName 'Bind Rows for Entire Table
                    _dt = DataUtils.GetTableData(CType(_tvwArgNode.Tag, CDataTable), Me.LoadWorker, "")

                Case GetType(CDataValue).FullName ' Bind 1 row (filter)
                    _dv = CType(_tvwArgNode.Tag, CDataValue)
                    ' A value node reuses its column's parent table and passes the node's
                    ' TreeFilter as the filter, so only matching rows come back.
                    _dt = DataUtils.GetTableData(_dv.DataColumn.DataTable, Me.LoadWorker, _dv.TreeFilter)

                Case GetType(CSQLEditor).FullName ' Bind SQL
                    _isFromSQLEditor = True

                    _dt = DataUtils.GetSQLData(CType(_tvwArgNode.Tag, CSQLEditor), Me.LoadWorker, _returnLongVal)


            End Select


            ' For a script, a Nothing table means the statement produced no record set, so the
            ' count is returned instead and ApplyLoadedData takes its Long branch.
            If _isFromSQLEditor Then
                If _dt IsNot Nothing Then
                    e.Result = _dt
                Else
                    e.Result = _returnLongVal
                End If

            Else
                e.Result = _dt
            End If


        Catch ex As Exception
            ' For the SQL editor the exception text becomes the result and is shown in InputBox.
            ' Other node types show a message box and leave e.Result Nothing, which
            ' ApplyLoadedData treats as a failed load.
            If _tvwArgNode.Tag.GetType.FullName = GetType(CSQLEditor).FullName Then
                e.Result = ex.Message
            Else
                'Handle Application Error
                LastError = vbCrLf & "Application Error: " & ex.ToString
                Dim _eb As DialogResult = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("AppMessage"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("AppName"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. Each non-empty UserState is appended to DescriptionBox as a new line.
    ''' A percentage outside LoadProgress's range throws and is reported through the catch.
    ''' </summary>
    Private Sub ShowProgress(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles LoadWorker.ProgressChanged
        ' Handles the ProgressChanged event of the backgroundWorker control.

        Try

            If e.UserState IsNot Nothing Then DescriptionBox.Text = DescriptionBox.Text & Environment.NewLine & CStr(e.UserState)

            LoadProgress.Value = e.ProgressPercentage
        Catch ex As Exception
            LastError = vbCrLf & "Application Error: " & ex.ToString
            Dim _eb As DialogResult = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("AppMessage"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("AppName"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    ''' <summary>
    ''' The order of checks matters: Nothing means failure, then String, then Long, and anything
    ''' else is bound as the grid's DataSource.
    ''' </summary>
    Private Sub ApplyLoadedData(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoadWorker.RunWorkerCompleted

        Dim _c As C1.Win.C1FlexGrid.Column

        Try

            If e.Result Is Nothing Then
                'Error occurs while getting the data. Revert Ctrls
                ActionButton.Text = FormResources.MainResources.GetString("SearchControl_Button_Search")
                ActionButton.Tag = "SearchControl_Button_Search"
                SwitchView("btnSearchEnabled")
                Return
            End If

            If e.Result.GetType.FullName = GetType(String).FullName Then
                ' if sql script does not produce record set
                ' an error message is returned as string

                _dataSettings.SQLEditor.TableData.SelectDefault = ""
                ' Clears the editor's table info so a later step does not treat the script as a
                ' loaded table.
                _dataSettings.SQLEditor.TableData.TableName = ""
                Me.InputBox.Text = e.Result.ToString
                SwitchView("StatusBar")
                Return
            End If

            If e.Result.GetType.FullName = GetType(Long).FullName Then
                ' if sql script does not produce record set
                ' affected row is returned


                _dataSettings.SQLEditor.TableData.SelectDefault = ""
                _dataSettings.SQLEditor.TableData.TableName = ""


                Me.InputBox.Text = FormResources.MainResources.GetString("SQLEditor_Result")


                ' Normalizes the script so the keyword test ignores case and leading whitespace.
                ' For example, "  update t" followed by a line break and "set x=1" becomes "UPDATE
                ' T SET X=1", which matches UPDATE. Other statements, such as CREATE, keep only
                ' the SQLEditor_Result text with no count.
                With _dataSettings.SQLEditor.SQL.Replace(vbTab, " ").Replace(vbCrLf, " ").Replace(vbCr, " ").Trim.ToUpper

                    If .StartsWith("UPDATE") Then
                        ' Exactly 1 selects the singular resource key; any other count, including
                        ' 0, uses the plural key.
                        If CLng(e.Result) = 1 Then
                            InputBox.Text = InputBox.Text & " " & e.Result.ToString & " " & FormResources.MainResources.GetString("SQLEditor_Affected_Update_Record") ' " Row affected."
                        Else
                            InputBox.Text = InputBox.Text & " " & e.Result.ToString & " " & FormResources.MainResources.GetString("SQLEditor_Affected_Update_Records") ' " Rows affected."
                        End If
                    ElseIf .StartsWith("DELETE") Then
                        If CLng(e.Result) = 1 Then
                            InputBox.Text = InputBox.Text & " " & e.Result.ToString & " " & FormResources.MainResources.GetString("SQLEditor_Affected_Delete_Record") ' " Row affected."
                        Else
                            InputBox.Text = InputBox.Text & " " & e.Result.ToString & " " & FormResources.MainResources.GetString("SQLEditor_Affected_Delete_Records") ' " Rows affected."
                        End If
                    ElseIf .StartsWith("INSERT") Then
                        If CLng(e.Result) = 1 Then
                            InputBox.Text = InputBox.Text & " " & e.Result.ToString & " " & FormResources.MainResources.GetString("SQLEditor_Affected_Insert_Record") ' " Row affected."
                        Else
                            InputBox.Text = InputBox.Text & " " & e.Result.ToString & " " & FormResources.MainResources.GetString("SQLEditor_Affected_Insert_Records") ' " Rows affected."
                        End If
                    End If

                End With
                SwitchView("StatusBar")
                Return
            End If

            ' clear column settings
            ColsComboBox.Items.ClearAndDisposeItems()

            _filterActive = False
            ' Suppresses selection handling while the DataSource is replaced. The Finally block
            ' resets it so an exception cannot leave it stuck on True.
            _ignoreSelectionChange = True

            With DataGrid

                'set frozen on Column & Rows to 0
                .Cols.Frozen = 0
                .Rows.Frozen = 0

                ' set Data Source
                .DataSource = e.Result

            End With

            ' Runs after binding because the grid's columns exist only once DataSource is set.
            LoadColumnSchemas()

            If _dataSettings.AutoSizeColumnsOnLoad Then
                With DataGrid
                    .AutoSizeCols()
                End With
            Else
                ' only Auto size row number
                If _dataSettings.ShowRowNumber Then
                    With DataGrid
                        .AutoSizeCol(0)
                    End With
                End If
            End If

            If _dataSettings.TableWordWrap Then
                SetTableWordWrap(_dataSettings.TableWordWrap)
            End If

            ' disable resizing of Col 0
            If Me.DataGrid.Cols.Count > 0 Then
                DataGrid.Cols(0).AllowResizing = False
            End If


            ' Aligns every column, including column 0, to the top, so wrapped multi-line cells
            ' line up.
            For Each _c In DataGrid.Cols
                _c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.GeneralTop
                _c.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterTop
            Next


            'Set Navigation numer to number of rows
            RowNumberBox.Maximum = DataGrid.Rows.Count - 1
            If DataGrid.Rows.Count > 1 Then
                DataGrid.Row = 1
            End If


            ' SQL editor results have no stored table configuration, so sort reset, expressions
            ' and table layout are skipped for them.
            If NavigationTree.SelectedNode.Tag.GetType.FullName = GetType(CSQLEditor).FullName Then

                ActionButton.Text = FormResources.MainResources.GetString("SearchControl_Button_Search")
                NavigationTree.Enabled = True
                SwitchView("DataView")

            Else

                'reset sort 
                _dataSettings.SelectedTable.OrderByCustom = ""
                _dataSettings.SelectedTable.DisplayOrderByCustom = ""

                If _dataSettings.SelectedTable.SchemaName <> "" Then
                    Me.StatusLabel3.Text = _dataSettings.SelectedTable.SchemaName & "."
                Else
                    Me.StatusLabel3.Text = ""
                End If

                ' This produces "Table: dbo.Orders" when a schema is set, or "Table: Orders" when
                ' it is not, using the localized "Table" text.
                Me.StatusLabel3.Text = FormResources.MainResources.GetString("Table") & ": " & Me.StatusLabel3.Text & _dataSettings.SelectedTable.TableName


                ActionButton.Text = FormResources.MainResources.GetString("SearchControl_Button_Search")
                NavigationTree.Enabled = True
                SwitchView("Table")


                LoadExpressions()


                'Apply TableData config
                ApplyTableLayout(_dataSettings.SelectedTable)

            End If


            PopulateRibbonColumns()

            ' Re-enabled before the manual OnGridSelectionChanged call so that call is not ignored
            ' and runs once for the newly selected row.
            _ignoreSelectionChange = False


            OnGridSelectionChanged(DataGrid, Nothing)


            'update Status Bar
            UpdateStatusBar("LoadTableDataComplete")

            'set Focus to Data 
            _focusedControl = DataFocusControlEnum.Data
            ' Called last, after layout and focus are set.
            RestoreColumnPosition()
        Catch ex As Exception
            LastError = vbCrLf & "Application Error: " & ex.ToString
            Dim _eb As DialogResult = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("AppMessage"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("AppName"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            _ignoreSelectionChange = False

        End Try

    End Sub

    ''' <summary>
    ''' The button's Tag holds the mode key. A Tag matching neither case does nothing, and
    ''' CancelAsync only requests cancellation, which the worker side has to observe.
    ''' </summary>
    Private Sub OnActionButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton.Click

        Dim strSearchType As String


        Try

            strSearchType = CStr(Me.ActionButton.Tag)

            Select Case strSearchType

                Case "SearchControl_Button_Search"
                    'Search Mode is Table or Value, so load the selected node

                    StartNodeLoad(NavigationTree.SelectedNode)


                Case "MsgBox_cancel"

                    LoadWorker.CancelAsync()

            End Select


        Catch ex As Exception
            LastError = vbCrLf & "Application Error: " & ex.ToString
            MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("AppMessage"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("AppName"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub
    ''' <summary>
    ''' Cancelling BeforeSelect while loading keeps SelectedNode unchanged, which ApplyLoadedData
    ''' reads when the load completes. Otherwise it saves the current table's layout before the
    ''' selection moves.
    ''' </summary>
    Private Sub ValidateTreeSelection(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles NavigationTree.BeforeSelect

        Try

            If Me.LoadWorker IsNot Nothing Then
                If Me.LoadWorker.IsBusy Then
                    e.Cancel = True
                    Return
                End If
            End If


            If Not _dataSettings.SelectedTable Is Nothing Then SaveLayout(_dataSettings.SelectedTable)


        Catch ex As Exception
            LastError = vbCrLf & "Application Error: " & ex.ToString
            Dim _eb As DialogResult = MessageBox.Show(ErrorFormat(FormResources.ErrorResources.GetString("AppMessage"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("AppName"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub
#End Region

End Class
End Namespace
