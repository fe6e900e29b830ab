' Hosts the grid where the user pairs columns of the first data source with columns of the second,
' bound to a DataView over Editor.CompareSettings.CompareMap.DataSettings. LoadCompareSteps binds
' that view first and then fills two dropdowns with the column names of each source whose step is
' validated; the grid's two name columns are edited through those dropdowns. Toolbar handlers
' rebuild, prune, re-flag or delete map rows and then mark the item Changed through
' Editor.UpdateItemState. FetchCellStyle and FetchRowStyle paint blank, unknown and duplicated
' names yellow and rows keyed "0" gray, and ComputeCompareStatus applies the same rules to return
' a step status with HTML messages. Editor must be assigned before loading or running any handler,
' since all of them dereference it.
Imports TALBETOR

Namespace Compare
Partial Friend Class CompareStepsControl2

    ''' <summary>
    ''' Designer-friendly constructor: it gives the control its own CFormResources, so captions,
    ''' images and messages come from a fresh resource set rather than the host form's.
    ''' </summary>
    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Resources = New Selvirix.CFormResources

    End Sub

    ''' <summary>
    ''' Constructor used by a host that shares its CFormResources; the reference is only stored, and
    ''' every caption, image and message lookup in this control reads from it.
    ''' </summary>
    Public Sub New(ByRef pResources As Selvirix.CFormResources)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Resources = pResources

    End Sub

#Region " Module Variables "

    Friend Enum CompareStepKind
        None = 0
        Available = 1
    End Enum

    ''' <summary>
    ''' Source of every localized string, image list and application setting used here;
    ''' InitializeUserControl reads it on Load, so it must be set by then.
    ''' </summary>
    Friend Resources As Selvirix.CFormResources
    ''' <summary>
    ''' Owner that supplies CompareSettings (the map table, both source tables and step statuses),
    ''' the error provider and item-state tracking; nothing here assigns it, so the host must set it
    ''' before LoadCompareSteps, ClearAllData or any toolbar handler runs.
    ''' </summary>
    Friend Editor As CompareStepsControl

    ' Bold font shared by the MAPPED_YES key cells; rebuilt only when the cell font changes.
    Private mBoldCellFont As Font

#End Region

#Region " Properties "

    ''' <summary>
    ''' Wraps the header panel's visibility; InitializeUserControl hides the panel on Load, so a
    ''' value set before Load does not survive it.
    ''' </summary>
    Friend Property HeaderVisible() As Boolean
        Get
            Return Me.HeaderPanel.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.HeaderPanel.Visible = value
        End Set
    End Property

#End Region

#Region " Events  "

#Region " Form Related Events  "

    ''' <summary>
    ''' Layout and styling are applied on Load rather than in the constructors, so they run once the
    ''' designer controls exist and Resources has been assigned.
    ''' </summary>
    Private Sub CompareStepsControl2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        InitializeUserControl()

    End Sub

    ''' <summary>
    ''' Collapses the split's first panel so only the panel holding the grid and instructions shows,
    ''' then gives the grid and both dropdowns the same caption styling.
    ''' </summary>
    Private Sub InitializeUserControl()

        Me.HeaderPanel.Visible = False
        Me.MapGrid.Visible = False
        Me.MainSplit.Panel1Collapsed = True
        Me.MainSplit.Panel2Collapsed = False
        Me.MapGrid.Dock = DockStyle.Fill

        ' set the image
        Me.HeaderPicture.Image = Resources.ImageResources.img32.Images("reports.png")

        'set the language text
        Me.HeaderLabel.Text = Resources.MainResources.GetString("TXT_PLEASE_MAP_DATA")

        Me.InstructionsPanel.Dock = DockStyle.Fill
        Me.InstructionsLabel.Text = Resources.MainResources.GetString("Instructions")

        ' One 14-point font, keeping the grid caption's family and style, is shared by the grid
        ' and both dropdown captions.
        Dim fntDDFont As Font = New Font(Me.MapGrid.CaptionStyle.Font.Name, 14.0!, Me.MapGrid.CaptionStyle.Font.Style)
        With Me.MapGrid
            .CaptionStyle.Font = fntDDFont
            .CaptionStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .CaptionStyle.ForeGroundPicturePosition = C1.Win.C1TrueDBGrid.ForeGroundPicturePositionEnum.LeftOfText
            .CaptionStyle.Padding.Left = 2
            .VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        End With

        With Me.DropdownCols1Control
            .CaptionStyle.Font = fntDDFont
            .CaptionStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .CaptionStyle.ForeGroundPicturePosition = C1.Win.C1TrueDBGrid.ForeGroundPicturePositionEnum.LeftOfText
            .CaptionStyle.Padding.Left = 2
            .VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
            .Width = 400
            ' Each dropdown opens 400 pixels wide and tall enough for 15 rows at its own row
            ' height.
            .Height = .RowHeight * 15
        End With

        With Me.DropdownCols2Control
            .CaptionStyle.Font = fntDDFont
            .CaptionStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .CaptionStyle.ForeGroundPicturePosition = C1.Win.C1TrueDBGrid.ForeGroundPicturePositionEnum.LeftOfText
            .CaptionStyle.Padding.Left = 2
            .VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
            .Width = 400
            .Height = .RowHeight * 15
        End With

        ' The grid was hidden above; the "None" state is what makes it visible and hides the
        ' instructions panel.
        SetMapState("None")

    End Sub

    ''' <summary>
    ''' Reports whether pValue appears as a column name in a dropdown table; a table of Nothing
    ''' counts as no match, so callers treat an unloaded dropdown as "name not found".
    ''' </summary>
    Private Function DropdownContains(ByVal pValue As String, ByRef pDataTable As DataTable) As Boolean

        If pDataTable Is Nothing Then Return False

        ' Doubling single quotes keeps the value literal inside the filter expression, e.g.
        ' O'Brien becomes 'O''Brien'; whether case matters follows the table's own CaseSensitive
        ' setting.
        Dim drs() As DataRow = pDataTable.Select(CompareMap.DD_DATACOLNAME & "='" & pValue.Replace("'", "''") & "'")

        Return (drs.Count > 0)

    End Function

    ''' <summary>
    ''' Finds pValue among the dropdown's column names ignoring case and returns the spelling stored
    ''' in the table, or "" when the table is Nothing or nothing matches; the first match in row
    ''' order wins.
    ''' </summary>
    Private Function GetDropdownColumnName(ByVal pValue As String, ByRef pDataTable As DataTable) As String

        If pDataTable Is Nothing Then Return ""

        For Each row As DataRow In pDataTable.Rows
            ' Example: pValue "custid" against a row holding "CustID" matches, and "CustID" is
            ' returned so the map uses the source's own spelling.
            If pValue.ToUpper = row.Item(CompareMap.DD_DATACOLNAME).ToString.ToUpper Then
                Return row.Item(CompareMap.DD_DATACOLNAME).ToString
            End If
        Next

        Return ""

    End Function

#End Region

#Region " Toolbar Events "

    ''' <summary>
    ''' Rebuilds the map with one row per column name found in both sources: the grid is emptied,
    ''' then each source 1 name with a case-insensitive match in source 2 gets a new row keyed "1".
    ''' Example: source 1 {CustID, Name}, source 2 {CUSTID, Total} gives the single row CustID →
    ''' CUSTID.
    ''' </summary>
    Friend Sub OnImportFromStep1Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim NewName As String = ""

            Dim iReturn As DialogResult = MessageBox.Show(Resources.MainResources.GetString("MSG_MAP_DATA"), Resources.MainResources.GetString("CTXT_MAP_DATA"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If iReturn = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                ' Every current row is marked deleted and AcceptChanges then removes them from the
                ' table, so the rebuilt map starts empty and old rows are not kept as pending
                ' deletions.
                For Each row As DataRowView In CType(Me.MapGrid.DataSource, DataView)
                    row.Delete()
                Next
                CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
                Me.MapGrid.Rebind(True)
                Dim dv As DataView = CType(Me.MapGrid.DataSource, DataView)
                With Me.DropdownCols1Control
                    If .RowCount > 0 Then
                        For Each ddrow As DataRow In CType(.DataSource, DataTable).Rows
                            ' When dropdown 2 has no data table, GetDropdownColumnName returns ""
                            ' for every name, so no row is added.
                            NewName = Me.GetDropdownColumnName(ddrow.Item(CompareMap.DD_DATACOLNAME).ToString, CType(Me.DropdownCols2Control.DataSource, DataTable))
                            If NewName <> "" Then
                                Dim iRow As DataRowView = dv.AddNew()
                                iRow.Item(CompareMap.DATACOL_KEY) = "1"
                                iRow.Item(CompareMap.DD_COLNAME) = ddrow.Item(CompareMap.DD_DATACOLNAME).ToString
                                iRow.Item(CompareMap.MAP_COLNAME) = NewName
                                iRow.EndEdit()
                            End If
                        Next
                    End If
                End With
                Me.MapGrid.Rebind(True)
            Else
                ' Leaving inside Try still runs Finally, so the cursor is reset, while the item
                ' state is left untouched on a No answer.
                Exit Sub
            End If

            ' Reached only after a confirmed rebuild that raised no exception; on an exception the
            ' Catch runs instead and the item is not marked Changed.
            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            ' The full exception text is kept in LastError, while the user sees only its message
            ' wrapped in the localized error text.
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tlbMapData_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Like OnImportFromStep1Clicked but keeps every source 1 column: each gets a row keyed "1",
    ''' and its mapped name is filled only when source 2 has a case-insensitive match, otherwise it
    ''' stays blank for the user to pick.
    ''' </summary>
    Friend Sub OnImportFromStep1Simple(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim NewName As String = ""

            Dim iReturn As DialogResult = MessageBox.Show(Resources.MainResources.GetString("MSG_MAP_DS"), Resources.MainResources.GetString("CTXT_MAP_DS"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If iReturn = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                For Each row As DataRowView In CType(Me.MapGrid.DataSource, DataView)
                    row.Delete()
                Next
                CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
                Me.MapGrid.Rebind(True)
                Dim dv As DataView = CType(Me.MapGrid.DataSource, DataView)
                With Me.DropdownCols1Control
                    If .RowCount > 0 Then
                        For Each ddrow As DataRow In CType(.DataSource, DataTable).Rows
                            Dim iRow As DataRowView = dv.AddNew()
                            iRow.Item(CompareMap.DATACOL_KEY) = "1"
                            iRow.Item(CompareMap.DD_COLNAME) = ddrow.Item(CompareMap.DD_DATACOLNAME).ToString
                            ' Without rows in dropdown 2 no lookup is tried and the mapped name is
                            ' left blank.
                            If Me.DropdownCols2Control.RowCount > 0 Then
                                NewName = Me.GetDropdownColumnName(ddrow.Item(CompareMap.DD_DATACOLNAME).ToString, CType(Me.DropdownCols2Control.DataSource, DataTable))
                                If NewName <> "" Then
                                    iRow.Item(CompareMap.MAP_COLNAME) = NewName
                                End If
                            End If
                            iRow.EndEdit()
                        Next
                    End If
                End With
                Me.MapGrid.Rebind(True)
            Else
                Exit Sub
            End If

            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tlbMapAll_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of OnImportFromStep1Simple driven by source 2: every source 2 column gets a row keyed
    ''' "1", and the source 1 name is filled only when a case-insensitive match exists there.
    ''' </summary>
    Friend Sub OnImportFromStep2Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim NewName As String = ""

            Dim iReturn As DialogResult = MessageBox.Show(Resources.MainResources.GetString("MSG_MAP_ALL"), Resources.MainResources.GetString("CTXT_MAP_ALL"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If iReturn = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                For Each row As DataRowView In CType(Me.MapGrid.DataSource, DataView)
                    row.Delete()
                Next
                CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
                Me.MapGrid.Rebind(True)
                Dim dv As DataView = CType(Me.MapGrid.DataSource, DataView)
                With Me.DropdownCols2Control
                    If .RowCount > 0 Then
                        For Each ddrow As DataRow In CType(.DataSource, DataTable).Rows
                            Dim iRow As DataRowView = dv.AddNew()
                            iRow.Item(CompareMap.DATACOL_KEY) = "1"
                            If Me.DropdownCols1Control.RowCount > 0 Then
                                NewName = Me.GetDropdownColumnName(ddrow.Item(CompareMap.DD_DATACOLNAME).ToString, CType(Me.DropdownCols1Control.DataSource, DataTable))
                                If NewName <> "" Then
                                    iRow.Item(CompareMap.DD_COLNAME) = NewName
                                End If
                            End If
                            ' The source 2 name is always written as stored, whether or not a
                            ' source 1 match was found.
                            iRow.Item(CompareMap.MAP_COLNAME) = ddrow.Item(CompareMap.DD_DATACOLNAME).ToString
                            iRow.EndEdit()
                        Next
                    End If
                End With
                Me.MapGrid.Rebind(True)
            Else
                Exit Sub
            End If

            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)

        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tlbMapAll_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, deletes every row whose source 1 name or mapped name is blank, whatever
    ''' its key, then commits the deletions and rebinds.
    ''' </summary>
    Friend Sub OnRemoveEmptyRowsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim msg As String = Resources.MainResources.GetString("MSG_UNMAP_ALL")
            Dim caption As String = Resources.MainResources.GetString("MSG_UNMAP_ALL_CTL")

            Dim iReturn As DialogResult = MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If iReturn = Windows.Forms.DialogResult.Yes Then
                Dim drv As DataRowView
                For Each drv In CType(Me.MapGrid.DataSource, DataView)
                    ' Or evaluates both sides; a row with either name blank is removed, so only
                    ' fully paired rows remain.
                    If drv.Item(CompareMap.DD_COLNAME).ToString = "" Or drv.Item(CompareMap.MAP_COLNAME).ToString = "" Then
                        drv.Delete()
                    End If
                Next drv
                CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
                Me.MapGrid.Rebind(True)
            Else
                Exit Sub
            End If

            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)

        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("UnMapAll_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Turns every row keyed "0" into "1"; rows keyed MAPPED_YES are left as they are.
    ''' </summary>
    Friend Sub OnSetNewFlagClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim drv As DataRowView

            For Each drv In CType(Me.MapGrid.DataSource, DataView)
                If drv.Item(CompareMap.DATACOL_KEY).ToString = "0" Then
                    drv.Item(CompareMap.DATACOL_KEY) = "1"
                End If
            Next drv

            ' UpdateData pushes any edit still open in the grid into the view before AcceptChanges
            ' commits the changed keys and Rebind redraws the rows.
            Me.MapGrid.UpdateData()
            CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
            Me.MapGrid.Rebind(True)

            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("btnNotMapped_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Inverse of OnSetNewFlagClicked: every row keyed "1" becomes "0", which excludes it from
    ''' validation and paints it gray; MAPPED_YES rows are unchanged.
    ''' </summary>
    Friend Sub OnClearNewFlagClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim drv As DataRowView

            For Each drv In CType(Me.MapGrid.DataSource, DataView)
                If drv.Item(CompareMap.DATACOL_KEY).ToString = "1" Then
                    drv.Item(CompareMap.DATACOL_KEY) = "0"
                End If
            Next drv

            Me.MapGrid.UpdateData()
            CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
            Me.MapGrid.Rebind(True)

            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tlbNotMappedOrDel_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected rows, or the current row when nothing is selected, then commits the
    ''' deletions to the map table.
    ''' </summary>
    Friend Sub OnDeleteSelectedRowsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim lngRow As Integer

            With Me.MapGrid

                If .SelectedRows.Count > 0 Then
                    ' The selection is walked from its last entry back to the first, so for
                    ' entries in ascending order a deletion does not shift the row positions of
                    ' entries still to be visited.
                    For lngRow = .SelectedRows.Count - 1 To 0 Step -1
                        .Bookmark = .SelectedRows.Item(lngRow)
                        .Delete()
                    Next lngRow
                    .SelectedRows.Clear()
                ' A Bookmark below zero means no current row, in which case nothing is deleted.
                ElseIf .Bookmark >= 0 Then
                    .Delete()
                End If

            End With

            ' AcceptChanges turns the deletions into removals from DataSettings rather than rows
            ' left pending.
            CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tlbDelete_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' After confirmation, deletes every row visible through the grid's view, working by index from
    ''' the end.
    ''' </summary>
    Friend Sub OnDeleteAllRowsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lngRow As Integer

        Try

            Dim ierror As DialogResult

            ierror = MessageBox.Show(Resources.MainResources.GetString("MSG_DELETEALL"), Resources.MainResources.GetString("MSG_DELETEALL_CTL"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If ierror = Windows.Forms.DialogResult.Yes Then
                With CType(Me.MapGrid.DataSource, DataView)
                    ' Because the view shows only current rows, each deleted row leaves it and
                    ' later indexes move down; going from Count - 1 to 0 keeps each index valid,
                    ' e.g. with 3 rows it deletes 2, then 1, then 0.
                    For lngRow = .Count - 1 To 0 Step -1
                        .Delete(lngRow)
                    Next lngRow
                End With
            Else
                Exit Sub
            End If

            ' No AcceptChanges is called here, so the deleted rows remain in the table in the
            ' Deleted state until changes are accepted elsewhere.
            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on button click.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tlbDeleteAll_Click"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

#End Region

#End Region

#Region " Module Functions and Sub's "

    ''' <summary>
    ''' Chooses which of the two views is shown: "None" shows the grid, "Instructions" shows the
    ''' instructions panel, and any other string hides both.
    ''' </summary>
    Private Sub SetMapState(ByVal pMapState As String)
        'It would be good to change this to handle any number of screens.
        Select Case pMapState
            Case "None"
                Me.InstructionsPanel.Visible = False
                Me.MapGrid.Visible = True
            Case "Instructions"
                Me.InstructionsPanel.Visible = True
                Me.MapGrid.Visible = False
            Case Else
                Me.InstructionsPanel.Visible = False
                Me.MapGrid.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Resets the step: clears the owner's error marks, empties the map table, unbinds both
    ''' dropdowns and returns the item to the New state.
    ''' </summary>
    Friend Sub ClearAllData()

        Editor.CompareDataErrorProvider.Clear()

        Dim drv As DataRowView

        ' Before the first CreateDataTable the grid has no data source, so there are no rows to
        ' clear.
        If Not Me.MapGrid.DataSource Is Nothing Then
            For Each drv In CType(Me.MapGrid.DataSource, DataView)
                drv.Delete()
            Next drv
            CType(Me.MapGrid.DataSource, DataView).Table.AcceptChanges()
            Me.MapGrid.Rebind(True)
        End If

        ' With both dropdowns unbound, FetchCellStyle paints every name yellow and
        ' ComputeCompareStatus reports every name as not found until LoadCompareSteps runs again.
        Me.DropdownCols1Control.DataSource = Nothing
        Me.DropdownCols2Control.DataSource = Nothing

        Editor.UpdateItemState(Selvirix.ItemStateEnum.[New])

    End Sub

    ''' <summary>
    ''' Order matters: CreateDataTable binds the grid so its name columns exist before
    ''' CreateDropdown attaches a dropdown to each of them.
    ''' </summary>
    Friend Sub LoadCompareSteps()

        CreateDataTable()
        CreateDropdown(1)
        CreateDropdown(2)
        Me.MapGrid.Focus()

    End Sub

    ''' <summary>
    ''' Binds the grid to a new view over the map table and puts each source's table name into the
    ''' two name-column captions; on later calls it rebinds without redoing the one-time column
    ''' setup.
    ''' </summary>
    Private Sub CreateDataTable()
        ' A Static local in an instance method lives for the life of this control, so the
        ' first-call setup runs once per control; repeating it would add the key column's value
        ' items again.
        Static FirstTime As Boolean = True

        Dim sTextCaption As String = ""
        Dim dsCaption As String = ""

        Dim dv As New DataView

        With dv
            .Table = Editor.CompareSettings.CompareMap.DataSettings
            .AllowDelete = True
            .AllowEdit = True
            .AllowNew = True
            ' CurrentRows hides rows marked Deleted, so pending deletions neither show in the grid
            ' nor take part in validation, and rows are listed in COMPAREMAP_KEY order.
            .RowStateFilter = DataViewRowState.CurrentRows
            .Sort = CompareMap.COMPAREMAP_KEY
        End With

        If Not Editor.CompareSettings.DataTable1 Is Nothing Then
            ' With no source table the suffix is empty and the caption is just the localized
            ' column text.
            sTextCaption = "Data Column " & Editor.CompareSettings.DataTable1.TableName
        Else
            sTextCaption = ""
        End If

        If Not Editor.CompareSettings.DataTable2 Is Nothing Then
            dsCaption = "Data Column " & Editor.CompareSettings.DataTable2.TableName
        Else
            dsCaption = ""
        End If

        If FirstTime Then
            Me.MapGrid.DataSource = dv

            With Me.MapGrid
                ' The key column shows localized text for its three stored values "1", MAPPED_YES
                ' and "0"; CycleOnClick steps a cell through them on each click and Validate
                ' refuses other values.
                .Columns(CompareMap.DATACOL_KEY).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("1", Resources.MainResources.GetString("TXT_FIELD_NAME")))
                .Columns(CompareMap.DATACOL_KEY).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(CompareMap.MAPPED_YES, Resources.MainResources.GetString("TXT_MAPPED_TO")))
                .Columns(CompareMap.DATACOL_KEY).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("0", Resources.MainResources.GetString("TXT_NOT_MAPPPED")))
                .Columns(CompareMap.DATACOL_KEY).ValueItems.Translate = True
                .Columns(CompareMap.DATACOL_KEY).ValueItems.CycleOnClick = True
                .Columns(CompareMap.DATACOL_KEY).ValueItems.Validate = True

                .AllowAddNew = True
                .AllowDelete = True
                ' FetchRowStyles turns on MapGrid_FetchRowStyle, and the FetchStyle flags below
                ' turn on MapGrid_FetchCellStyle for the key column and both name columns only.
                .FetchRowStyles = True

                .Splits.Item(0).DisplayColumns(CompareMap.DATACOL_KEY).FetchStyle = True
                .Splits.Item(0).DisplayColumns(CompareMap.DD_COLNAME).FetchStyle = True
                .Splits.Item(0).DisplayColumns(CompareMap.MAP_COLNAME).FetchStyle = True
                .Splits.Item(0).DisplayColumns(CompareMap.DDITEM_COLNAME).Visible = False

                .Columns(CompareMap.DATACOL_KEY).Caption = Resources.MainResources.GetString("TXT_COL_DATACOL_KEY")
                .Columns(CompareMap.DD_COLNAME).Caption = Resources.MainResources.GetString("TXT_COL_DD_COLNAME") & sTextCaption
                .Columns(CompareMap.MAP_COLNAME).Caption = Resources.MainResources.GetString("TXT_COL_MAP_COLNAME") & dsCaption
                .Columns(CompareMap.COMPAREMAP_KEY).Caption = Resources.MainResources.GetString("TXT_COL_COMPAREMAP_KEY")

                .Splits.Item(0).DisplayColumns(CompareMap.COMPAREMAP_KEY).Width = 60
                .Splits.Item(0).DisplayColumns(CompareMap.DD_COLNAME).AutoSize()
                .Splits.Item(0).DisplayColumns(CompareMap.MAP_COLNAME).AutoSize()
            End With
        Else
            With Me.MapGrid
                ' The True argument holds the columns already set up, so the value items, hidden
                ' column and widths from the first call survive and only the two captions and
                ' widths are refreshed.
                .SetDataBinding(dv, "", True)
                .Columns(CompareMap.DD_COLNAME).Caption = Resources.MainResources.GetString("TXT_COL_DD_COLNAME") & sTextCaption
                .Columns(CompareMap.MAP_COLNAME).Caption = Resources.MainResources.GetString("TXT_COL_MAP_COLNAME") & dsCaption

                .Splits.Item(0).DisplayColumns(CompareMap.DD_COLNAME).AutoSize()
                .Splits.Item(0).DisplayColumns(CompareMap.MAP_COLNAME).AutoSize()
            End With
        End If

        FirstTime = False

    End Sub

    ''' <summary>
    ''' Fills dropdown 1 or 2 (by pDSID) with the column names of that source, but only once its
    ''' step is validated; otherwise the dropdown is unbound. Any other pDSID does nothing.
    ''' </summary>
    Private Sub CreateDropdown(ByVal pDSID As Integer)

        Dim pDataTable As DataTable

        If pDSID = 1 Then
            ' A source whose step is not validated gives no dropdown data, which makes its names
            ' show as yellow and fail validation.
            If Editor.CompareSettings.StepStatus(CompareStepsEnum.DataSource1) = CompareStepStatusEnum.StepValidated Then
                pDataTable = BuildDropdownTable(Editor.CompareSettings.DataTable1)
            Else
                pDataTable = Nothing
            End If
            If Not pDataTable Is Nothing Then
                'now set the dropdown combo
                With Me.DropdownCols1Control
                    .DataSource = pDataTable
                    .ValueMember = CompareMap.DD_DATACOLNAME
                    .AllowSort = True
                End With
                CustomizeDDCaptions(Me.DropdownCols1Control)
                ' From here on, the source 1 name column of the grid is edited by picking from
                ' this dropdown; ValueMember makes the picked column name the stored value.
                Me.MapGrid.Columns(CompareMap.DD_COLNAME).DropDown = DropdownCols1Control
            Else
                Me.DropdownCols1Control.DataSource = Nothing
            End If
        ElseIf pDSID = 2 Then
            If Editor.CompareSettings.StepStatus(CompareStepsEnum.DataSource2) = CompareStepStatusEnum.StepValidated Then
                pDataTable = BuildDropdownTable(Editor.CompareSettings.DataTable2)
            Else
                pDataTable = Nothing
            End If
            If Not pDataTable Is Nothing Then
                'now set the dropdown combo
                With Me.DropdownCols2Control
                    .DataSource = pDataTable
                    .ValueMember = CompareMap.DD_DATACOLNAME
                End With
                CustomizeDDCaptions(Me.DropdownCols2Control)
                Me.MapGrid.Columns(CompareMap.MAP_COLNAME).DropDown = DropdownCols2Control
            Else
                Me.DropdownCols2Control.DataSource = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces dropdown column captions with localized text, matching on each column's DataField;
    ''' columns whose field is not listed keep their caption.
    ''' </summary>
    Private Sub CustomizeDDCaptions(ByRef pDropdown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown)

        Dim indColumn As Integer

        With pDropdown
            For indColumn = 0 To .Columns.Count - 1
                Select Case .Columns(indColumn).DataField
                    Case CompareMap.DD_DATACOLNAME
                        .Columns(indColumn).Caption = Resources.MainResources.GetString("TXT_DD_COLNAME")
                    Case CompareMap.DD_ALIAS
                        .Columns(indColumn).Caption = Resources.MainResources.GetString("TXT_DD_ALIAS")
                    Case CompareMap.DD_LABEL
                        .Columns(indColumn).Caption = Resources.MainResources.GetString("TXT_DD_DISPLAYNAME")
                    Case CompareMap.DD_TABLEID
                        .Columns(indColumn).Caption = Resources.MainResources.GetString("TXT_DD_TABLEID")
                    Case CompareMap.DD_TABLENAME
                        .Columns(indColumn).Caption = Resources.MainResources.GetString("TXT_DD_TABLENAME")
                    Case CompareMap.MAP_SORT
                        .Columns(indColumn).Caption = Resources.MainResources.GetString("TXT_DD_SORT")
                End Select
            Next indColumn
        End With

    End Sub

    ''' <summary>
    ''' A single edit can change whether other rows are duplicates, so the whole grid is repainted
    ''' to rerun FetchCellStyle on every visible row.
    ''' </summary>
    Private Sub MapGrid_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles MapGrid.AfterColUpdate

        Try
            Me.MapGrid.Refresh()

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Grid-driven deletions mark the item Changed and repaint, since removing a row can clear a
    ''' duplicate highlight elsewhere.
    ''' </summary>
    Private Sub MapGrid_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapGrid.AfterDelete

        Try
            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
            Me.MapGrid.Refresh()
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on after delete.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tdbgMapData_AfterDelete"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Every edit in the grid marks the item Changed, before the value is even committed.
    ''' </summary>
    Private Sub MapGrid_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapGrid.Change

        Try
            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on after delete.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tdbgMapData_AfterDelete"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' A row added through the grid marks the item Changed.
    ''' </summary>
    Private Sub MapGrid_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapGrid.AfterInsert

        Try
            Editor.UpdateItemState(Selvirix.ItemStateEnum.Changed)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = "An Error has occured on after delete.  " & ex.ToString
            Dim ierror As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(Resources.ErrorResources.GetString("tdbgMapData_AfterDelete"), ex.Message, ""), Application.ProductName & " - " & Resources.ErrorResources.GetString("TXT_ERROR_CAPTION"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Paints cells with problems yellow using the same rules ComputeCompareStatus checks: a name
    ''' is flagged when blank, when its dropdown is unbound, when the dropdown lacks it, or when
    ''' another row not keyed "0" uses the same name. MAPPED_YES key cells are drawn bold on light
    ''' green. Any exception leaves the cell with its default style.
    ''' </summary>
    Private Sub MapGrid_FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles MapGrid.FetchCellStyle
        Dim CountDDColNames As Integer = 0

        Try
            ' A row index equal to RowCount lies past the last data row (the add-new row), which
            ' has no values to test.
            If e.Row = Me.MapGrid.RowCount Then
                Exit Sub
            End If

            ' Rows keyed "0" get no cell styling; FetchRowStyle paints them gray instead.
            If Not Me.MapGrid(e.Row, CompareMap.DATACOL_KEY).ToString = "0" Then
                Select Case e.Column.DataColumn.DataField
                    Case CompareMap.DATACOL_KEY
                        ' Only the MAPPED_YES value is highlighted; the cached bold font is reused
                        ' while the cell's font name and size stay the same.
                        If Me.MapGrid(e.Row, CompareMap.DATACOL_KEY).ToString = CompareMap.MAPPED_YES Then
                            If mBoldCellFont Is Nothing OrElse mBoldCellFont.Name <> e.CellStyle.Font.Name OrElse mBoldCellFont.Size <> e.CellStyle.Font.Size Then
                                mBoldCellFont = New Font(e.CellStyle.Font.Name, e.CellStyle.Font.Size, FontStyle.Bold)
                            End If
                            e.CellStyle.Font = mBoldCellFont
                            e.CellStyle.BackColor = System.Drawing.Color.LightGreen
                        End If
                    Case CompareMap.DD_COLNAME
                        If Me.MapGrid(e.Row, CompareMap.DD_COLNAME).ToString = "" Then
                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                        ElseIf Me.DropdownCols1Control.DataSource Is Nothing Then
                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                        ElseIf Not Me.DropdownContains(Me.MapGrid(e.Row, CompareMap.DD_COLNAME).ToString, CType(Me.DropdownCols1Control.DataSource, DataTable)) Then
                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                        Else
                            ' The count includes the row being painted, so a second match means
                            ' another active row uses the name. Example: two rows keyed "1" both
                            ' naming CustID reach a count of 2 and turn yellow. This scan runs for
                            ' every painted cell, so its cost grows with the number of rows.
                            For Each row As DataRowView In CType(Me.MapGrid.DataSource, DataView)
                                If Not row.Item(CompareMap.DATACOL_KEY).ToString = "0" Then
                                    If row.Item(CompareMap.DD_COLNAME).ToString = Me.MapGrid(e.Row, CompareMap.DD_COLNAME).ToString Then
                                        CountDDColNames = CountDDColNames + 1
                                        If CountDDColNames > 1 Then
                                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next row
                        End If
                    ' Same checks as the source 1 column, applied to the mapped name against
                    ' dropdown 2.
                    Case CompareMap.MAP_COLNAME
                        If Me.MapGrid(e.Row, CompareMap.MAP_COLNAME).ToString = "" Then
                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                        ElseIf Me.DropdownCols2Control.DataSource Is Nothing Then
                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                        ElseIf Not Me.DropdownContains(Me.MapGrid(e.Row, CompareMap.MAP_COLNAME).ToString, CType(Me.DropdownCols2Control.DataSource, DataTable)) Then
                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                        Else
                            For Each row As DataRowView In CType(Me.MapGrid.DataSource, DataView)
                                If Not row.Item(CompareMap.DATACOL_KEY).ToString = "0" Then
                                    If row.Item(CompareMap.MAP_COLNAME).ToString = Me.MapGrid(e.Row, CompareMap.MAP_COLNAME).ToString Then
                                        CountDDColNames = CountDDColNames + 1
                                        If CountDDColNames > 1 Then
                                            e.CellStyle.BackColor = System.Drawing.Color.Yellow
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next row
                        End If
                End Select
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rows keyed "0" are drawn light gray to show they are left out of validation and duplicate
    ''' checks; errors while reading the row are ignored.
    ''' </summary>
    Private Sub MapGrid_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles MapGrid.FetchRowStyle

        Try
            If Me.MapGrid(e.Row, CompareMap.DATACOL_KEY).ToString = "0" Then
                e.CellStyle.BackColor = Color.LightGray
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A row typed into the grid starts keyed "1", the same key the import handlers give their
    ''' rows.
    ''' </summary>
    Private Sub MapGrid_OnAddNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapGrid.OnAddNew

        Dim row As C1.Win.C1TrueDBGrid.C1TrueDBGrid = Me.MapGrid
        row.Columns(CompareMap.DATACOL_KEY).Value = "1"

    End Sub

    ''' <summary>
    ''' Validates the map and returns StepHasErrors or StepValidated, appending one localized
    ''' message per kind of problem to pHTML, separated by "&lt;BR /&gt;". Rows keyed "0" are
    ''' skipped; each other row is checked for blank, unknown or duplicate names on both sides, and
    ''' at least one row must be keyed MAPPED_YES.
    ''' </summary>
    Friend Function ComputeCompareStatus(ByRef pHTML As String) As TALBETOR.CompareStepStatusEnum

        Dim bHasError As Boolean = False
        Dim bHasData As Boolean = False
        Dim bAllMapped As Boolean = False
        Dim bDS1NotBlank As Boolean = False
        Dim bDS2NotBlank As Boolean = False
        Dim bDS1NoDupes As Boolean = False
        Dim bDS1NoMisspellings As Boolean = False
        Dim bDS2NoDupes As Boolean = False
        Dim bDS2NoMisspellings As Boolean = False
        Dim lngRecCount As Integer
        Dim lngRecCount1 As Integer = 0
        ' Running lists of names already seen, each name wrapped in delimiters: with delimiter D,
        ' after A and B the list is DADBD, so searching for DAD finds A but not a name that merely
        ' contains A.
        Dim sDS1 As String = Selvirix.Global.APP_DELIMITER
        Dim sDS2 As String = Selvirix.Global.APP_DELIMITER

        Dim dr As DataRowView

        ' An empty map replaces any existing pHTML text with a single message and skips the row
        ' checks.
        If Editor.CompareSettings.CompareMap.DataSettings.Rows.Count = 0 Then
            pHTML = Resources.MainResources.GetString("MSG_CANNOT_MAP_NODATA")
            bHasError = True
        Else

            For Each dr In CType(Me.MapGrid.DataSource, DataView)
                If Not dr.Item(CompareMap.DATACOL_KEY).ToString = "0" Then

                    'Check that DD is not blank
                    If dr.Item(CompareMap.DD_COLNAME).ToString = "" Then
                        If Not bDS1NotBlank Then
                            If pHTML <> "" Then pHTML = pHTML + "<BR />"
                            pHTML = pHTML + Resources.MainResources.GetString("MSG_DS1_NULL_VALUES")
                        End If
                        bDS1NotBlank = True
                        bHasError = True
                    Else
                        ' Unknown names are checked before duplicates, so a name missing from the
                        ' dropdown is reported as not found and not also as a duplicate; with
                        ' dropdown 1 unbound every non-blank name lands here.
                        If Not Me.DropdownContains(dr.Item(CompareMap.DD_COLNAME).ToString, CType(Me.DropdownCols1Control.DataSource, DataTable)) Then
                            If Not bDS1NoMisspellings Then
                                If pHTML <> "" Then pHTML = pHTML + "<BR />"
                                pHTML = pHTML + Resources.MainResources.GetString("MSG_CANNOT_FIND_DD1")
                            End If
                            bDS1NoMisspellings = True
                            bHasError = True
                        ElseIf sDS1.Contains(Selvirix.Global.APP_DELIMITER & dr.Item(CompareMap.DD_COLNAME).ToString & Selvirix.Global.APP_DELIMITER) Then
                            If Not bDS1NoDupes Then
                                If pHTML <> "" Then pHTML = pHTML + "<BR />"
                                pHTML = pHTML + Resources.MainResources.GetString("MSG_DS1_DUPLICATES")
                            End If
                            bDS1NoDupes = True
                            bHasError = True
                        End If
                    End If
                    ' Every non-blank name is added to the seen list, including unknown ones, so a
                    ' later row repeating it counts as a duplicate if that row's name is found in
                    ' the dropdown.
                    If dr.Item(CompareMap.DD_COLNAME).ToString <> "" Then
                        sDS1 = sDS1 & dr.Item(CompareMap.DD_COLNAME).ToString & Selvirix.Global.APP_DELIMITER
                    End If

                    'Check that MapColID is not blank
                    If dr.Item(CompareMap.MAP_COLNAME).ToString = "" Then
                        If Not bDS2NotBlank Then
                            If pHTML <> "" Then pHTML = pHTML + "<BR />"
                            pHTML = pHTML + Resources.MainResources.GetString("MSG_DS2_NULL_VALUES")
                        End If
                        bDS2NotBlank = True
                        bHasError = True
                    Else
                        If Not Me.DropdownContains(dr.Item(CompareMap.MAP_COLNAME).ToString, CType(Me.DropdownCols2Control.DataSource, DataTable)) Then
                            If Not bDS2NoMisspellings Then
                                If pHTML <> "" Then pHTML = pHTML + "<BR />"
                                pHTML = pHTML + Resources.MainResources.GetString("MSG_CANNOT_FIND_DD2")
                            End If
                            bDS2NoMisspellings = True
                            bHasError = True
                        ElseIf sDS2.Contains(Selvirix.Global.APP_DELIMITER & dr.Item(CompareMap.MAP_COLNAME).ToString & Selvirix.Global.APP_DELIMITER) Then
                            If Not bDS2NoDupes Then
                                If pHTML <> "" Then pHTML = pHTML + "<BR />"
                                pHTML = pHTML + Resources.MainResources.GetString("MSG_DS2_DUPLICATES")
                            End If
                            bDS2NoDupes = True
                            bHasError = True
                        End If
                    End If

                    If dr.Item(CompareMap.MAP_COLNAME).ToString <> "" Then
                        sDS2 = sDS2 & dr.Item(CompareMap.MAP_COLNAME).ToString & Selvirix.Global.APP_DELIMITER
                    End If

                    'Check that DDCOL_KEY has at least one MAPPED_YES
                    If dr.Item(CompareMap.DATACOL_KEY).ToString = CompareMap.MAPPED_YES Then
                        bHasData = True
                    Else
                        lngRecCount1 = lngRecCount1 + 1
                    End If

                    If dr.Item(CompareMap.DATACOL_KEY).ToString = CompareMap.MAPPED_YES Or dr.Item(CompareMap.DATACOL_KEY).ToString = "1" Then
                        bAllMapped = True
                    End If

                End If ' If Not Mapped Yes

                lngRecCount = lngRecCount + 1

            Next dr

            ' Rows keyed "1" pass the checks but do not count as mapped data; without any
            ' MAPPED_YES row the step fails with the missing-map message.
            If Not bHasData Then
                If pHTML <> "" Then pHTML = pHTML + "<BR />"
                pHTML = pHTML + Resources.MainResources.GetString("MSG_MISSING_MAP_INFO")
                bHasError = True
            End If

        End If

        ' Any single failed check makes the whole step StepHasErrors.
        If bHasError Then
            Return CompareStepStatusEnum.StepHasErrors
        Else
            Return CompareStepStatusEnum.StepValidated
        End If

    End Function

    ''' <summary>
    ''' Builds a two-column dropdown table from a source table's schema: one row per source column
    ''' with its name and, in the DD_ALIAS column, its DataType. A source of Nothing yields the
    ''' empty two-column table.
    ''' </summary>
    Public Shared Function BuildDropdownTable(ByVal pDataTable As DataTable) As DataTable

        Dim col As DataColumn
        Dim tbl As DataTable = New DataTable("DropdownColumns")
        Dim srcCol As DataColumn

        With tbl
            col = New DataColumn(CompareMap.DD_DATACOLNAME, GetType(String))
            col.Caption = "Column Name"
            ' Column names are required values in each dropdown row.
            col.AllowDBNull = False
            .Columns.Add(col)
            col = New DataColumn(CompareMap.DD_ALIAS, GetType(String))
            col.Caption = "TXT_DD_ALIAS"
            col.AllowDBNull = True
            .Columns.Add(col)
        End With

        If pDataTable Is Nothing Then
            Return tbl
        End If

        For Each srcCol In pDataTable.Columns
            ' Rows are added in the source table's column order.
            tbl.Rows.Add(New Object() {srcCol.ColumnName, srcCol.DataType})
        Next srcCol

        ' The sort applies to DefaultView only. Rows keep the source column order, which
        ' GetDropdownColumnName walks.
        tbl.DefaultView.Sort = CompareMap.DD_DATACOLNAME
        Return tbl

    End Function

    ''' <summary>
    ''' Picks the grid's visual style from the main form's ribbon style: the Office 2007 and 2010
    ''' Blue ribbons give the Office2007Black grid, the two Black ribbons give Office2007Blue, the
    ''' two Silver ribbons give Office2007Silver, and any other style falls back to Office2007Blue.
    ''' </summary>
    Friend Sub ApplyVisualStyle()
        Select Case Resources.ApplicatonSettings.MainForm.VisualStyle
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Black
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Black
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Silver
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Silver
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Black
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Silver
            Case Else
                MapGrid.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        End Select
    End Sub

#End Region

End Class
End Namespace
