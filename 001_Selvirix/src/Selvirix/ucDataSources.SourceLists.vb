' Drives the data source editor's left-hand choices: which panel fits the chosen source type, what
' goes in the connection-type and provider lists, and a per-type recent-sources list in the file
' name combo box that is kept in application settings. Picking a type in DataSourceList stores it
' in oDataSource.DataSourceType. LoadRecentSources and SaveRecentSources both read that stored
' type to decide which settings list to use, so the type must be set before either runs. Edits to
' the name or database boxes clear their validation errors and report ItemStateEnum.Changed
' through ChangeState. The _hasChanges flag decides whether opening the SQL database drop-down
' reloads its contents.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucDataSources
    Inherits System.Windows.Forms.UserControl

#Region "Private Variables"

#End Region

#Region "Controls"

#End Region

#Region "Internal Methods"

    ''' <summary>
    ''' Picks the left panel's background color from the main form's visual style. Values 0 and 3
    ''' give Gray, 2 and 5 give Silver, and 1, 4 and 6 give LightSteelBlue. Any other value leaves
    ''' the current color unchanged.
    ''' </summary>
    Friend Sub ApplyVisualStyle()

        Select Case FormResources.ApplicatonSettings.MainForm.VisualStyle

            Case CType(0, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.Gray

            Case CType(1, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.LightSteelBlue

            Case CType(2, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.Silver

            Case CType(3, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.Gray

            Case CType(4, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.LightSteelBlue

            Case CType(5, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.Silver

            Case CType(6, C1.Win.C1Ribbon.VisualStyle)
                MainSplitContainer.Panel1.BackColor = Color.LightSteelBlue

        End Select

    End Sub
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Only ConnectString has connection types. Any other type unbinds the list.
    ''' </summary>
    Private Sub LoadConnectionTypeList(ByVal odsType As DataSourceItem)

        ' Becomes False only in the Case Else branch, which unbinds the list itself, so the
        ' rebinding after the Select is skipped.
        Dim bAddItem As Boolean = True

        Dim oDataSourceConnections As New ArrayList

        Select Case odsType.DataSourceType

            Case DataSourceTypeEnum.ConnectString

                With oDataSourceConnections
                    .Add(New ConnectionTypeItem(ConnectionTypeEnum.OLE, "ID_File"))
                    .Add(New ConnectionTypeItem(ConnectionTypeEnum.ODBC, "ID_Network"))
                End With

            Case Else
                bAddItem = False
                ConnectionTypeList.DataSource = Nothing

        End Select

        ' Reached only for ConnectString, where the list always holds two items, so index 0 always
        ' exists.
        If bAddItem = True Then
            With ConnectionTypeList
                .DataSource = oDataSourceConnections
                .DisplayMember = "ConnectionTypeName"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' OLE and ODBC each bind four NamedValue entries, in a different order for each. Any other
    ''' connection type unbinds DataSourceListBox instead.
    ''' </summary>
    Private Sub LoadProviderList(ByVal oConnectionType As ConnectionTypeEnum)

        Dim bAddItem As Boolean = True

        Dim oDeliveryMethods As New ArrayList

        Select Case oConnectionType

            Case ConnectionTypeEnum.OLE

                With oDeliveryMethods

                    ' The order of these Add calls is the display order. Because SelectedIndex is
                    ' set to 0 below, the ftp entry starts selected for both OLE and ODBC.
                    .Add(New NamedValue("ftp", "ID_FTP"))
                    .Add(New NamedValue("http", "ID_HTTP"))
                    .Add(New NamedValue("Unc", "ID_UNC"))
                    .Add(New NamedValue("Local", "ID_local"))

                End With

            Case ConnectionTypeEnum.ODBC
                With oDeliveryMethods
                    .Add(New NamedValue("ftp", "ID_ftp"))
                    .Add(New NamedValue("UNC", "ID_unc"))
                    .Add(New NamedValue("Local", "ID_local"))
                    .Add(New NamedValue("http", "ID_http"))

                End With
            Case Else
                bAddItem = False
                DataSourceListBox.DataSource = Nothing

        End Select

        If bAddItem = True Then
            With DataSourceListBox
                .DataSource = oDeliveryMethods
                .DisplayMember = "ConnectionTypeName"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Moves the current text to the top of the recent list. For example, with items [a,b,c], text
    ''' "b" is found at index 1, removed and reinserted, giving [b,a,c]. Text "d" is not found and
    ''' is inserted first, giving [d,a,b,c]. The match is an exact string comparison, so text
    ''' differing only by case counts as a new entry, and empty text is added too.
    ''' </summary>
    Private Sub SaveRecentSources()

        'Saves values from the combobox for use as mru
        Dim nItemIndex As Integer = -1

        For n As Integer = 0 To FileNameBox.Items.Count - 1
            If FileNameBox.Items(n).ToString = FileNameBox.Text Then
                nItemIndex = n
                Exit For
            End If
        Next

        If nItemIndex = -1 Then
            'Not found, just add it

            FileNameBox.Items.Insert(0, FileNameBox.Text)
        Else
            Dim sText As String = FileNameBox.Items(nItemIndex).ToString

            FileNameBox.Items.RemoveAt(nItemIndex)
            FileNameBox.Items.Insert(0, sText)
            ' Writing the text back keeps the edit box showing the moved entry after the remove
            ' and insert.
            FileNameBox.Text = sText

        End If

        ' Drops the oldest entries from the end until the count fits the limit. For example,
        ' [d,a,b,c] with MaxDBItems 3 becomes [d,a,b].
        Do Until FileNameBox.Items.Count <= FormResources.ApplicatonSettings.Data.MaxDBItems
            FileNameBox.Items.RemoveAt(FileNameBox.Items.Count - 1)
        Loop

        ' Copies the items into a new list, which then replaces the settings list for the current
        ' type.
        Dim oVals As New List(Of String)

        If FileNameBox.Items.Count > 0 Then
            For n As Integer = 0 To FileNameBox.Items.Count - 1
                oVals.Add(FileNameBox.Items(n).ToString)
            Next
        End If

        ' Only Access, Excel and Text types are persisted. Other types still get the reordering
        ' and trimming in the combo box but save nothing.
        Select Case oDataSource.DataSourceType

            Case DataSourceTypeEnum.Access, DataSourceTypeEnum.Access97_2003
                FormResources.ApplicatonSettings.Data.AccessList = oVals

            Case DataSourceTypeEnum.Excel, DataSourceTypeEnum.Excel97_2003
                FormResources.ApplicatonSettings.Data.ExcelList = oVals

            Case DataSourceTypeEnum.Text
                FormResources.ApplicatonSettings.Data.FolderList = oVals

        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the combo box items from the settings list for the current source type. Types
    ''' without a list exit before clearing, so the combo box keeps whatever items it already had.
    ''' </summary>
    Private Sub LoadRecentSources()

        Dim oList As List(Of String)

        ' The text is captured first because clearing the items can reset it.
        Dim s As String = FileNameBox.Text

        Select Case oDataSource.DataSourceType

            Case DataSourceTypeEnum.Access, DataSourceTypeEnum.Access97_2003
                oList = FormResources.ApplicatonSettings.Data.AccessList

            Case DataSourceTypeEnum.Excel, DataSourceTypeEnum.Excel97_2003
                oList = FormResources.ApplicatonSettings.Data.ExcelList

            Case DataSourceTypeEnum.Text
                oList = FormResources.ApplicatonSettings.Data.FolderList

            Case Else
                Exit Sub

        End Select

        FileNameBox.Items.Clear()

        If oList.Count > 0 Then
            For Each FolderName As String In oList
                FileNameBox.Items.Add(FolderName)
            Next
        End If

        ' Restores the typed text and selects it all, so the next keystroke replaces it rather
        ' than appending.
        If s <> "" Then
            FileNameBox.Text = s
            FileNameBox.SelectAll()
        End If

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Widens the drop-down to fit the longest item. Each item is measured with a graphics object
    ''' from a throwaway 1x1 bitmap. The width starts at the control's own width, so it never
    ''' shrinks below it, and it is capped at the primary screen's working-area width. For example,
    ''' a control 200 wide whose longest item measures 350 gets a 350-wide drop-down. An item
    ''' measuring 1500 on a 1280-wide screen gets 1280.
    ''' </summary>
    Private Sub AdjustDropDownWidth(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileNameBox.DropDown

        Try
            Dim nWidth As Integer = FileNameBox.Width
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)

                For i As Integer = 0 To FileNameBox.Items.Count - 1
                    Dim s As SizeF = g.MeasureString(FileNameBox.Items(i).ToString, FileNameBox.Font)
                    If CInt(s.Width) > nWidth Then
                        Debug.Print(FileNameBox.Items(i).ToString)
                        nWidth = CInt(s.Width)
                    End If
                Next

            End Using

            If nWidth < Screen.PrimaryScreen.WorkingArea.Width Then
                FileNameBox.DropDownWidth = nWidth
            Else
                FileNameBox.DropDownWidth = Screen.PrimaryScreen.WorkingArea.Width
            End If

        Catch ex As Exception
            ' On any failure while measuring, the drop-down falls back to the control's width.
            FileNameBox.DropDownWidth = FileNameBox.Width

        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the recent list each time the box gains focus, so it reflects the type chosen most
    ''' recently. Failures are recorded in AppGlobal.LastError and shown to the user instead of
    ''' being raised.
    ''' </summary>
    Private Sub OnLoadRecentSources(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileNameBox.GotFocus

        Try
            LoadRecentSources()

        Catch ex As Exception

            AppGlobal.LastError = Lang.ID_E_populatingcombobox & vbCrLf & ex.ToString

            Dim result As DialogResult = MessageBox.Show(
                AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ID_Cmb_MRU_Err_GotFocus"), ex.Message, String.Empty),
                System.Windows.Forms.Application.ProductName & " " & FormResources.ErrorResources.GetString("ID_Error"),
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)

        End Try

    End Sub

    ''' <summary>
    ''' Runs on every keystroke. It also runs when SaveRecentSources or LoadRecentSources assign
    ''' Text, so those calls also clear errors and mark the item changed.
    ''' </summary>
    Private Sub OnSourceNameChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileNameBox.TextChanged

        ValidationErrorProvider.SetError(FileNameBox, Nothing)

        ValidationErrorProvider.SetError(DataSourceList, Nothing)

        ChangeState(ItemStateEnum.Changed)

    End Sub

    ''' <summary>
    ''' Reloads the database list only while _hasChanges is set, then clears the flag, so repeated
    ''' openings reuse the loaded list. If LoadSqlDatabases throws, the flag stays set and the next
    ''' opening tries again.
    ''' </summary>
    Private Sub OnSqlDatabaseDropDown(ByVal sender As Object, ByVal e As EventArgs) Handles SqlDatabaseComboBox.DropDown
        Try
            If _hasChanges Then
                Debug.Print(AppGlobal.sFunctionName())
                LoadSqlDatabases()
                _hasChanges = False
            End If
        Catch ex As Exception
            AppGlobal.LastError = Lang.ID_E_populatingcombobox & vbCrLf & ex.ToString
            Dim result As DialogResult = MessageBox.Show(
                AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ID_Cmb_MRU_Err_DropDown"), ex.Message, String.Empty),
                System.Windows.Forms.Application.ProductName & " " & FormResources.ErrorResources.GetString("ID_Error"),
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Does for the SQL database box what OnSourceNameChanged does for the file name box.
    ''' </summary>
    Private Sub OnSqlDatabaseTextChanged(sender As Object, e As EventArgs) Handles SqlDatabaseComboBox.TextChanged

        ValidationErrorProvider.SetError(SqlDatabaseComboBox, Nothing)

        ValidationErrorProvider.SetError(DataSourceList, Nothing)

        ChangeState(ItemStateEnum.Changed)

    End Sub

    ''' <summary>
    ''' Resets the form before showing the layout for the new type. It clears the fields and all
    ''' validation errors, then hides and undocks every panel so that at most one fills the area.
    ''' Next it stores the type in oDataSource and shows the panel, labels and credential layout for
    ''' that type.
    ''' </summary>
    Private Sub OnSourceTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles DataSourceList.SelectedIndexChanged
        ClearFields()
        ValidationErrorProvider.Clear()
        Dim oDSTypeItem As ucDataSources.DataSourceItem = CType(DataSourceList.SelectedItem, ucDataSources.DataSourceItem)
        ConnectStringPanel.Visible = False
        ConnectStringPanel.Dock = DockStyle.None
        DetailPanel.Visible = False
        DetailPanel.Dock = DockStyle.None
        FilePanel.Visible = False
        FilePanel.Dock = DockStyle.None
        EditPanel.Visible = False
        EditPanel.Dock = DockStyle.None
        OraclePanel.Visible = False
        OraclePanel.Dock = DockStyle.None
        SecurityPanel.Visible = False
        ContentPanel.Visible = False
        HintLabel.Visible = False       'Connection Type Label
        ConnectionTypeList.Visible = False       'Connection Listbox
        ' Must come before the recent-source methods, RestoreLastSourceSettings and
        ' LoadDataSourceIntoControls, since they work from oDataSource.DataSourceType.
        oDataSource.DataSourceType = oDSTypeItem.DataSourceType
        Select Case oDSTypeItem.DataSourceType       'Marshall panels for UI
            Case DataSourceTypeEnum.Access
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ' The Access types lay out the credential rows with False, SavedTransform with
                ' True. Both also show SecurityPanel.
                LayoutCredentialRows(False)
                SecurityPanel.Visible = True
                HeaderLabel.Text = FormResources.MainResources.GetString("ID_dataFILECAPs")
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataFilename")
            Case DataSourceTypeEnum.Access97_2003
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                LayoutCredentialRows(False)
                SecurityPanel.Visible = True
                HeaderLabel.Text = FormResources.MainResources.GetString("ID_dataFILECAPs")
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataFilename")
            Case DataSourceTypeEnum.ConnectString
                ConnectStringPanel.Visible = True
                ConnectStringPanel.Dock = DockStyle.Fill
                HintLabel.Visible = True
                ConnectionTypeList.Visible = True
                LoadConnectionTypeList(oDSTypeItem)
            Case DataSourceTypeEnum.Excel
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ContentPanel.Visible = True
                HeaderLabel.Text = FormResources.MainResources.GetString("ID_dataFILECAPs")
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataFilePattern")
            Case DataSourceTypeEnum.Excel97_2003
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ContentPanel.Visible = True
                HeaderLabel.Text = FormResources.MainResources.GetString("ID_dataFILECAPs")
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataFilePattern")
            Case DataSourceTypeEnum.MySQL
                EditPanel.Visible = True
                EditPanel.Dock = DockStyle.Fill
            Case DataSourceTypeEnum.Oracle
                OraclePanel.Visible = True
                OraclePanel.Dock = DockStyle.Fill
            ' HeaderLabel is not set in this branch, so it keeps the text from the previous type.
            Case DataSourceTypeEnum.SavedTransform
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                LayoutCredentialRows(True)
                SecurityPanel.Visible = True
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataTNSNAMes")
            Case DataSourceTypeEnum.SQLServer
                FilePanel.Visible = True
                FilePanel.Dock = DockStyle.Fill
            Case DataSourceTypeEnum.Text
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ContentPanel.Visible = True
                HeaderLabel.Text = FormResources.MainResources.GetString("ID_dataFolders")
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataFile_Match_Pattern_")
            Case DataSourceTypeEnum.XML
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                HeaderLabel.Text = FormResources.MainResources.GetString("ID_dataFILECAPs")
                ConnectionLabel.Text = FormResources.MainResources.GetString("ID_dataFilePattern")
            ' No panel is made visible for Freehand. Only the file pattern toolbar button is
            ' hidden, and this handler does not make it visible again for other types.
            Case DataSourceTypeEnum.Freehand
                Dim btn As ToolStripButton = CType(ActionToolStrip.Items("ID_btnFilePattern"), ToolStripButton)
                btn.Visible = False
        End Select
        ' Runs for every type once the panels are arranged. It restores the settings last used for
        ' the type, then loads the data source into the controls without the True option, then
        ' marks the item changed.
        With Me
            .RestoreLastSourceSettings(oDataSource.DataSourceType)
            LoadDataSourceIntoControls(False)
            ChangeState(ItemStateEnum.Changed)
        End With
    End Sub

#End Region

    ''' <summary>
    ''' When checked, the connection string box becomes editable and starts empty. When unchecked,
    ''' it is disabled and filled with the localized password text between the placeholder markers.
    ''' Errors are logged to AppGlobal.LastError and shown to the user.
    ''' </summary>
    Private Sub OnCustomNameChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomNameCheckBox.CheckedChanged
        Try
            If CustomNameCheckBox.Checked = True Then
                ConnectionStringTextBox.Enabled = True
                ConnectionStringTextBox.Text = ""
            Else
                ConnectionStringTextBox.Enabled = False
                ConnectionStringTextBox.Text = "ID_PlaceHolder" &
                    FormResources.MainResources.GetString("ID_Password") &
                    "ID_PlaceHolder"
            End If
        Catch ex As Exception
            AppGlobal.LastError = Lang.ID_E_savingconfig & vbCrLf & ex.ToString
            Dim result As DialogResult = MessageBox.Show(
                AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ID_Set_Data_Source_Err_Checkbox"), ex.Message, String.Empty),
                System.Windows.Forms.Application.ProductName & " " & FormResources.ErrorResources.GetString("ID_Error"),
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
        End Try
    End Sub

End Class
End Namespace
