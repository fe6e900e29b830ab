Imports TALBETOR
Imports LSCU
Imports System.IO

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents StatusTextBox As System.Windows.Forms.TextBox

    Private WithEvents LoadWorker As System.ComponentModel.BackgroundWorker

    Friend Property Settings() As TALBETOR.DataSettings
        Set(value As DataSettings)
            '//remove callback events for old object
            If _dataSettings IsNot Nothing Then
                RemoveHandler _dataSettings.SetDataLoadManual, AddressOf SetDataLoadManual
                RemoveHandler _dataSettings.SetShowRowNumber, AddressOf SetShowRowNumber
                RemoveHandler _dataSettings.SetTableCellZoom, AddressOf SetTableCellZoom
                RemoveHandler _dataSettings.SetTableWordWrap, AddressOf SetTableWordWrap
                RemoveHandler _dataSettings.SetRowDataWordWrap, AddressOf SetRowDataWordWrap
                RemoveHandler _dataSettings.SetHideRowDataNullValues, AddressOf ApplyRowVisibility
                RemoveHandler _dataSettings.SetClipboardCopyMode, AddressOf SetClipboardCopyMode
            End If
            _dataSettings = value
            '//add callback events for new object
            AddHandler _dataSettings.SetDataLoadManual, AddressOf SetDataLoadManual
            AddHandler _dataSettings.SetShowRowNumber, AddressOf SetShowRowNumber
            AddHandler _dataSettings.SetTableCellZoom, AddressOf SetTableCellZoom
            AddHandler _dataSettings.SetTableWordWrap, AddressOf SetTableWordWrap
            AddHandler _dataSettings.SetRowDataWordWrap, AddressOf SetRowDataWordWrap
            AddHandler _dataSettings.SetHideRowDataNullValues, AddressOf ApplyRowVisibility
            AddHandler _dataSettings.SetClipboardCopyMode, AddressOf SetClipboardCopyMode

            ' Pushes the new object's current values to the grid and tree at once instead of
            ' waiting for one of its events.
            ApplyDisplayOptions()
            RefreshSourceTree() '//based on Data or Schema, turn on appropiate section
        End Set
        Get
            Return _dataSettings
        End Get
    End Property

    Friend Property ActiveSource As TALBETOR.CDataSource
        Set(value As CDataSource)
            ' _dataSettings must be assigned through Settings before this is used.
            _dataSettings.DataSource = value
            RefreshSourceTree() '//based on Data or Schema, turn on appropiate section
        End Set
        Get
            Return _dataSettings.DataSource
        End Get
    End Property

    Friend ReadOnly Property IsLoading As Boolean
        Get
            ' False until the worker has been created.
            If (LoadWorker Is Nothing) Then Return False
            Return LoadWorker.IsBusy()
        End Get
    End Property

    ''' <summary>
    ''' True when a table is selected and its data is not being loaded any more.
    ''' </summary>
    Friend ReadOnly Property IsLoaded As Boolean
        Get
            Return HasSelectedTable AndAlso Not IsLoading
        End Get
    End Property

    Friend ReadOnly Property IsDetailPanelActive As Boolean
        Get
            ' The data sources view takes precedence: while it is visible the detail panel is
            ' never reported as active.
            If (Me.DataSourcesControl.Visible = True) Then Return False
            If (Me.DetailPanel.Visible = True) Then Return True

            Return False
        End Get
    End Property

    '//selected data source is connection and valid
    Friend Property IsSourceValid As Boolean
        Get
            If (Me.DataSourcesControl IsNot Nothing) Then
                If (Me.DataSourcesControl.DataSource(True) IsNot Nothing) Then
                    If (Me.DataSourcesControl.DataSource(True).Valid = True) Then
                        ' Reading this property overwrites the stored flag whenever a source item
                        ' exists; with no item it returns whatever was last stored or set.
                        _isSourceValid = True '//is valid when query then try bulk, just need to select file
                    Else
                        _isSourceValid = False
                    End If
                End If
            End If

            Return _isSourceValid
        End Get
        Set(value As Boolean)
            _isSourceValid = value
        End Set
    End Property

    '//contains schema for current windows
    Public Property SchemaCollection As DataSet
        Get
            Return _dataSet
        End Get
        Set(value As DataSet)
            _dataSet = value
        End Set
    End Property

    '//provides a table for grid
    Friend Property FilteredTable As DataTable
        Get
            Dim dr As DataRow
            Dim al As List(Of Integer)
            Dim i As Integer
            Dim idx As Integer
            Dim c As C1.Win.C1FlexGrid.Column

            If (Me.DataGrid.DataSource Is Nothing) Then Return Nothing

            If (Me._excludeHiddenRows = True) Then
                al = New List(Of Integer)
                '//remove invisible rows thru datarows as not sure if sort matchs rowindex of C1Flexgrid.rows
                _dataTable = CType(Me.DataGrid.DataSource, DataTable).Copy() '//copy all rows
                _dataTable.DefaultView.Sort = CType(Me.DataGrid.DataSource, DataTable).DefaultView.Sort '//translate to datarow.
                ' The row's position in the source Rows collection is used as its position in the
                ' copy, which relies on Copy keeping the source row order.
                '//remove all invisible rows check backwards
                For i = 1 To Me.DataGrid.Rows.Count - 1 '//start from 1 as I think it's the bindingsource that resets -1 value
                    If (Me.DataGrid.Rows(i).Visible = False) Then
                        dr = CType(Me.DataGrid.Rows(i).DataSource, DataRowView).Row
                        al.Add(CType(Me.DataGrid.DataSource, DataTable).Rows.IndexOf(dr))  '//row index starts from zero
                    End If
                Next
                If (al.Count > 0) Then
                    ' Indexes are removed from highest to lowest so each removal leaves the
                    ' positions still to be removed unchanged; hidden rows at 2 and 5 are removed
                    ' as 5, then 2.
                    al.Sort(Function(f, s) s.CompareTo(f)) '//Descending
                    For Each idx In al
                        _dataTable.Rows().RemoveAt(idx)
                    Next
                End If
                PrepareTableCopy(_dataTable)
                If (Me._dataSettings.SelectedTable IsNot Nothing) Then _dataTable.TableName = Me._dataSettings.SelectedTable.TableName
                ' Starts False and becomes True only when at least one visible column has a
                ' non-empty Format; hidden columns never add a format.
                _dataTable.ExtendedProperties.Add(msDataSourceField, False) '//column set's this true if column has a format other than "" (String.Empty)
                For Each c In Me.DataGrid.Cols
                    If (c.Visible = True) Then
                        If (c.Format <> String.Empty) Then
                            _dataTable.Columns(c.Name).ExtendedProperties.Add(msFormatField, c.Format)
                            _dataTable.ExtendedProperties(msDataSourceField) = True
                        End If
                    End If
                Next
            Else
                _dataTable = CType(Me.DataGrid.DataSource, DataTable).Copy() '//copy all rows
                PrepareTableCopy(_dataTable)
                If (Me._dataSettings.SelectedTable IsNot Nothing) Then _dataTable.TableName = Me._dataSettings.SelectedTable.TableName
                _dataTable.ExtendedProperties.Add(msDataSourceField, False) '//column set's this true if column has a format other than "" (String.Empty)
                For Each c In Me.DataGrid.Cols
                    If (c.Visible = True) Then
                        If (c.Format <> String.Empty) Then
                            _dataTable.Columns(c.Name).ExtendedProperties.Add(msFormatField, c.Format)
                            _dataTable.ExtendedProperties(msDataSourceField) = True
                        End If
                    End If
                Next
            End If

            Return _dataTable
        End Get
        Set(value As DataTable)
            _dataTable = value
        End Set
    End Property

    Friend Property FlexFilterWhereClause As String
        Get
            Return AppGlobal.GetFlexFilterWhereClause(Me.DataGrid)
        End Get
        Set(value As String)

        End Set
    End Property

    Public Property RestoreSelectedTable As Boolean
        Get
            Return _restoreSelectedTable
        End Get
        Set(value As Boolean)
            _restoreSelectedTable = value
        End Set
    End Property

    ''' <summary>
    ''' True only when a selected table exists with a non-empty name; any exception also gives
    ''' False.
    ''' </summary>
    Friend ReadOnly Property HasSelectedTable As Boolean
        Get
            Dim lb As Boolean

            Try
                If (Me._dataSettings.SelectedTable Is Nothing) Then
                    Return lb
                End If
                If (Me._dataSettings.SelectedTable.TableName = String.Empty) Then
                    Return lb
                End If
                lb = True

            Catch ex As Exception
                lb = False
            End Try

            Return lb
        End Get
    End Property

    '//need to sync these settings to the datasetting object
    Friend Sub NormalizeSelectedTable()

        Try
            If (Me._dataSettings Is Nothing) Then Return
            ' Stores the grid layout into the selected table; does nothing when no settings or no
            ' table is set.
            If (Me._dataSettings.SelectedTable IsNot Nothing) Then SaveLayout(Me._dataSettings.SelectedTable)
        Catch ex As Exception
            AppGlobal.LastError = "Exception in LimitWordWrapOnMemoColumn() :" & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrLimitWordWrapOnMemoColumn"), ex.Message, String.Empty), Application.ProductName & msMessageCaption & FormResources.ErrorResources.GetString("CaptionPossibleInternalError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Friend Sub RefreshSourceTree()

        Try

            If (Me._dataSettings.DataSource Is Nothing) Then

                ' In data mode with no source the tree panel is hidden and only the query view is
                ' shown.
                If (Me._dataSettings.DataControlMode = DataSourceModeEnum.External) Then
                    Me.MainSplitContainer.Panel1Collapsed = True

                    SwitchView("Select Query")

                Else
                    Me.NavigationTree.Nodes.Clear()
                    ' With no source in schema mode the tree holds a single placeholder node whose
                    ' Name and Tag are msSchema.
                    Dim tn As TreeNode = Me.NavigationTree.Nodes.Add(msSchema, FormResources.MainResources.GetString(msSchema), "Schema", "Schema")
                    Me.NavigationTree.Nodes.Item(0).Name = msSchema
                    Me.NavigationTree.Nodes.Item(0).Tag = msSchema

                End If
                Return

            End If

            ' A SQL query source never uses the tree; the panel stays collapsed.
            If (Me._dataSettings.DataSource.DataSourceType = DataSourceTypeEnum.Freehand) Then '//SQL do the old text manual method and not the callback method
                Me.MainSplitContainer.Panel1Collapsed = True

                SwitchView("Data Source Is SQL Query")
                Return
            Else

                ' Sets the opening and closing identifier quotes for the connection type; any
                ' other type keeps the quotes from the previous source.
                Select Case Me._dataSettings.DataSource.ConnectionType
                    Case ConnectionTypeEnum.SQLServer   '//SQL Server
                        _catalogColumn = "["
                        _columnKeyName = "]"
                    Case ConnectionTypeEnum.OLE  '//also stores Access files so can be [ or `
                        _catalogColumn = "`"
                        _columnKeyName = "`"
                    Case ConnectionTypeEnum.Oracle
                        _catalogColumn = ""
                        _columnKeyName = ""
                End Select

                Me.DataSourcesControl.DataSource(True) = Me._dataSettings.DataSource
                Me.MainSplitContainer.Panel1Collapsed = False
                If (Me._dataSettings.DataControlMode = DataSourceModeEnum.External) Then  '//schema should not callout for connection string change use schemastructure for that, rather when connstring change let user change tables
                    ' _treeConnectString holds the connection string the tree was last built from;
                    ' the tree is rebuilt only when it differs.
                    If (Me._dataSettings.DataSource.ConnectString <> _treeConnectString) Then
                        BuildSourceTree() '//as connect string changed update schemtreeview, last
                        _treeConnectString = Me._dataSettings.DataSource.ConnectString
                    End If
                Else
                    ' In schema mode the placeholder node named msSchema also forces a rebuild, so
                    ' the tree is built once a source arrives even if the connection string
                    ' matches.
                    If (Me._dataSettings.DataSource.ConnectString <> _treeConnectString) OrElse (Me.NavigationTree.Nodes.Count = 0) OrElse (Me.NavigationTree.Nodes(0).Name = msSchema) Then
                        BuildSourceTree() '//as connect string changed update schemtreeview, last
                        _treeConnectString = Me._dataSettings.DataSource.ConnectString
                    End If
                End If
                ' Runs after any tree rebuild so pruning works against the current source.
                PruneLayouts()
                PruneMissingExpressions()
            End If

            Me.StatusTextBox.Text = BuildDataSourceDescription()

        Catch ex As Exception
            AppGlobal.LastError = "Exception in SetUIToCurrentState() :" & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrSetUIToCurrentState"), ex.Message, String.Empty), Application.ProductName & msMessageCaption & FormResources.ErrorResources.GetString("CaptionPossibleInternalError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Friend Sub ApplyDisplayOptions()

        Try

            Dim tsbtn As System.Windows.Forms.ToolStripButton

            ' These three apply their values to the grid through the same handlers the settings
            ' events use.
            SetShowRowNumber(Me._dataSettings.ShowRowNumber)
            SetTableCellZoom(Me._dataSettings.TableCellZoom)
            SetTableWordWrap(Me._dataSettings.TableWordWrap)

            ' The null-value and row word wrap options only set the toolbar button state here; a
            ' missing or non-button item throws and is reported by the handler below.
            tsbtn = CType(Me.MainToolStrip.Items(csHideRowDataNullValues), System.Windows.Forms.ToolStripButton)
            tsbtn.Checked = Me._dataSettings.HideRowDataNullValues

            tsbtn = CType(Me.MainToolStrip.Items(csRowDataWordWrap), System.Windows.Forms.ToolStripButton)
            tsbtn.Checked = Me._dataSettings.RowDataWordWrap

        Catch ex As Exception
            AppGlobal.LastError = "Exception in SetDataSettingsSettingsToUIState() :" & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ErrSetDataSettingsSettingsToUIState"), ex.Message, String.Empty), Application.ProductName & msMessageCaption & FormResources.ErrorResources.GetString("CaptionPossibleInternalError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
End Namespace
