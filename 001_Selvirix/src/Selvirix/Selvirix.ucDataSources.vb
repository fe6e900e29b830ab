' Lets the user pick a data source type, shows the settings panel for that type, and moves
' settings between the panel controls and the oDataSource object. Choosing a type in
' DataSourceList hides and undocks every panel, shows the one for the type, stores the type on
' oDataSource, calls RestoreLastSourceSettings and then refills the type's fields through
' LoadDataSourceIntoControls without touching the list selections. Field edits and resets mark the
' item Changed. Save checks the controls and the source, marks the item Saved, caches the settings
' and passes oDataSource to listeners through ConnectDataSource. Reset and the invalid-control
' path raise that event with Nothing instead.
Namespace Selvirix
Partial Public Class ucDataSources
    Inherits System.Windows.Forms.UserControl

#Region "Delegates"
#End Region
#Region "Accessors"

    ''' <summary>
    ''' Stacks the password row either under the username row or in its place. Both positions come
    ''' from DatabaseLabel.Top and AliasTextBox.Top, so repeated calls do not drift. For example,
    ''' with DatabaseLabel.Top at 40, PasswordLabel.Top becomes 72 when expanded and 40 when
    ''' collapsed.
    ''' </summary>
    Private Sub LayoutCredentialRows(Optional ByVal collapse As Boolean = False)
        If collapse Then
            DatabaseLabel.Visible = False
            AliasTextBox.Visible = False
            PasswordLabel.Top = DatabaseLabel.Top
            DescriptionTextBox.Top = AliasTextBox.Top
        Else
            PasswordLabel.Top = DatabaseLabel.Top + 32
            DescriptionTextBox.Top = AliasTextBox.Top + 32
            DatabaseLabel.Visible = True
            AliasTextBox.Visible = True
        End If
    End Sub
#End Region
#Region "Event Handlers"
    ''' <summary>
    ''' Resets the view for a newly chosen type. It clears the fields and validation marks, then
    ''' hides and undocks every panel, so exactly one panel, or none, fills the area afterwards.
    ''' </summary>
    Private Sub OnDataSourceTypeSelected2(ByVal sender As Object, ByVal e As System.EventArgs)
        ClearFields()
        ValidationErrorProvider.Clear()
        Dim selectedItem As ucDataSources.DataSourceItem
        selectedItem = DataSourceList.SelectedItem
        ConnectStringPanel.Visible = False
        ConnectStringPanel.Dock = DockStyle.None
        DetailPanel.Visible = False
        DetailPanel.Dock = DockStyle.None
        FilePanel.Visible = False
        FilePanel.Dock = DockStyle.None
        OraclePanel.Visible = False
        OraclePanel.Dock = DockStyle.None
        SecurityPanel.Visible = False
        ' Only the Access and SavedTransform cases show SecurityPanel. MySQL and Text have no panel
        ' here, so they leave all panels hidden.
        Select Case selectedItem.DataSourceType
            Case TALBETOR.DataSourceTypeEnum.Access
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ' Called without an argument, so the username row is shown again in case
                ' SavedTransform collapsed it earlier.
                LayoutCredentialRows()
                SecurityPanel.Visible = True
                ConnectionLabel.Text = FormResources.MainResources.GetString("c0b7fb57d662d8d0f4d2cf193159aafc0")
            Case TALBETOR.DataSourceTypeEnum.Access97_2003
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                LayoutCredentialRows()
                SecurityPanel.Visible = True
                ConnectionLabel.Text = FormResources.MainResources.GetString("c0b7fb57d662d8d0f4d2cf193159aafc0")
            Case TALBETOR.DataSourceTypeEnum.ConnectString
                ConnectStringPanel.Visible = True
                ConnectStringPanel.Dock = DockStyle.Fill
            Case TALBETOR.DataSourceTypeEnum.Excel
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ConnectionLabel.Text = FormResources.MainResources.GetString("c0b7fb57d662d8d0f4d2cf193159aafc3")
            Case TALBETOR.DataSourceTypeEnum.Excel97_2003
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ConnectionLabel.Text = FormResources.MainResources.GetString("c0b7fb57d662d8d0f4d2cf193159aafc3")
            Case TALBETOR.DataSourceTypeEnum.Oracle
                OraclePanel.Visible = True
                OraclePanel.Dock = DockStyle.Fill
            Case TALBETOR.DataSourceTypeEnum.SavedTransform
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ' SavedTransform collapses the username row and keeps only the password.
                LayoutCredentialRows(True)
                SecurityPanel.Visible = True
                ConnectionLabel.Text = FormResources.MainResources.GetString("c0b7fb57d662d8d0f4d2cf193159aafc6")
            Case TALBETOR.DataSourceTypeEnum.SQLServer
                FilePanel.Visible = True
                FilePanel.Dock = DockStyle.Fill
            Case TALBETOR.DataSourceTypeEnum.XML
                DetailPanel.Visible = True
                DetailPanel.Dock = DockStyle.Fill
                ConnectionLabel.Text = FormResources.MainResources.GetString("c0b7fb57d662d8d0f4d2cf193159aafc4")
            Case TALBETOR.DataSourceTypeEnum.Text
                'not much to do here maintain for change
            Case (TALBETOR.DataSourceTypeEnum.Freehand)
                ' Freehand shows no panel. It hides one toolbar button, looked up by key, and the
                ' cast assumes that item is a ToolStripButton.
                CType(ActionToolStrip.Items.Item("c0b560249f730e7fea180756c93f767cf"), ToolStripButton).Visible = False
        End Select
        ' For file-based types, LoadDataSourceIntoControls later sets SecurityPanel.Visible from
        ' the stored HasSecurity flag, so the visibility chosen above can be replaced.
        oDataSource.DataSourceType = selectedItem.DataSourceType
        RestoreLastSourceSettings(oDataSource.DataSourceType)
        ' False keeps the name box and both list selections as they are. Only the fields of the
        ' chosen type are filled from oDataSource.
        LoadDataSourceIntoControls(False)
        ChangeState(ItemStateEnum.Changed)
    End Sub

    Private Sub OnFieldChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeState(ItemStateEnum.Changed)
    End Sub
    ''' <summary>
    ''' Runs the control checks first and the source check only if they pass. The Finally block
    ''' restores the cursor on every path, including the early Returns.
    ''' </summary>
    Private Sub OnValidateClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            MyBase.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If Not IsControlsValid() Then
                Return
            End If
            ' On failure the generic message is followed by two blank lines and
            ' oDataSource.ValidationMessage, so the user sees the reason given by the check.
            If ValidateDataSource() Then
                Dim result As DialogResult =
                    MessageBox.Show(FormResources.MainResources.GetString("c0b604c5d91bc5a00912b0b0bdc22b175"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            MessageBox.Show(FormResources.MainResources.GetString("c0b5be06709c9deff0eaf9c48fd9962a7") & Environment.NewLine & Environment.NewLine & oDataSource.ValidationMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

            ' The full exception text is kept in AppGlobal.LastError, and the dialog shows only
            ' ex.Message.
            AppGlobal.LastError = "c0b32c4de85a3489ab8afa8c1a9a41a6d" & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("c0b5bd8b53ba251ade5c888554e5f8d4"), ex.Message, ""), Application.ProductName & FormResources.ErrorResources.GetString("c0b1d013b05723e3429f497f52b3f5633"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            MyBase.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Listeners receive oDataSource only at the end of a successful path. Every rejected path
    ''' raises ConnectDataSource with Nothing, so a listener never keeps a source that failed the
    ''' control checks.
    ''' </summary>
    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            MyBase.Cursor = System.Windows.Forms.Cursors.WaitCursor

            If Not IsControlsValid() Then
                oDataSource.Valid = False  'make sure no invalid connections end up in the system
                RaiseEvent ConnectDataSource(Nothing)
                Return
            End If
            ' State is set to Saved before the existence check. It stays Saved even when the
            ' Internal-mode path returns below.
            oDataSource.State = TALBETOR.ObjectStateEnum.Saved
            If Not ValidateDataSource() Then
                ' A failed existence check blocks the save only in Internal mode. In other modes the
                ' save goes on.
                If _dataSourceMode = TALBETOR.DataSourceModeEnum.Internal Then
                    RaiseEvent ConnectDataSource(Nothing)
                    Dim result As DialogResult =
                        MessageBox.Show(oDataSource.ValidationMessage(), Application.ProductName, MessageBoxButtons.OK)
                    Return
                End If
            End If
            ' These run only when the controls were valid and the source either passed its check
            ' or the mode is not Internal. CacheLastSourceSettings runs before listeners are
            ' handed the source.
            ChangeState(ItemStateEnum.Saved)
            CacheLastSourceSettings()
            RaiseEvent ConnectDataSource(oDataSource)
        Catch ex As Exception
            AppGlobal.LastError = "c0bf2510538c9792d542d1111957bd97c" & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("c0b0f1879b01a48b6eeef49db67d7b015"), ex.Message, ""), Application.ProductName & FormResources.ErrorResources.GetString("c0b1d013b05723e3429f497f52b3f5633"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            MyBase.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Empties only the controls. The settings object on oDataSource is not changed here, and
    ''' listeners are told there is no connected source.
    ''' </summary>
    Private Sub OnResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ValidationErrorProvider.Clear()
            ' Only the fields of the current type are cleared. Types not listed, such as
            ' Freehand, clear nothing but still run the steps below.
            Select Case oDataSource.DataSourceType
                Case TALBETOR.DataSourceTypeEnum.Access,
                    TALBETOR.DataSourceTypeEnum.Access97_2003,
                    TALBETOR.DataSourceTypeEnum.Excel,
                    TALBETOR.DataSourceTypeEnum.Excel97_2003,
                    TALBETOR.DataSourceTypeEnum.XML,
                    TALBETOR.DataSourceTypeEnum.SavedTransform,
                    TALBETOR.DataSourceTypeEnum.Text
                    FileNameBox.Text = String.Empty
                    AliasTextBox.Text = String.Empty
                    DescriptionTextBox.Text = String.Empty
                Case TALBETOR.DataSourceTypeEnum.ConnectString  'custom
                    ConnectStringBox.Text = String.Empty
                ' The MySQL boxes do not hold what their names say. As LoadDataSourceIntoControls
                ' shows, UserTextBox holds the server, DatabaseTextBox2 the database,
                ' DatabaseTextBox the username and KeyTextBox the password.
                Case TALBETOR.DataSourceTypeEnum.MySQL  'mysql
                    UserTextBox.Text = String.Empty
                    DatabaseTextBox2.Text = String.Empty
                    DatabaseTextBox.Text = String.Empty
                    KeyTextBox.Text = String.Empty
                    PortTextBox.Text = String.Empty
                Case TALBETOR.DataSourceTypeEnum.Oracle  'oraclesql
                    OracleDatabaseComboBox.Text = String.Empty
                    HostTextBox.Text = String.Empty
                    NameTextBox.Text = String.Empty
                    ' Resetting Oracle also turns the login choice back to CredentialsRadio.
                    ' HostTextBox and NameTextBox hold the Oracle username and password.
                    CredentialsRadio.Checked = True
                Case TALBETOR.DataSourceTypeEnum.SQLServer  'mssql
                    SqlServerComboBox.Text = String.Empty
                    SqlDatabaseComboBox.Text = String.Empty
                    LookupKeyTextBox.Text = String.Empty
                    FilePathTextBox.Text = String.Empty
                    ' Resetting SQL Server turns the choice back to FileSourceRadioButton.
                    ' LookupKeyTextBox and FilePathTextBox hold the username and password.
                    FileSourceRadioButton.Checked = True
            End Select

            ' The event is raised before the state change, so listeners drop the source before the
            ' item is marked Changed.
            RaiseEvent ConnectDataSource(Nothing)
            ChangeState(ItemStateEnum.Changed)

        Catch ex As Exception
            AppGlobal.LastError = "c0bb45b3adb0b1c532e0a47e78e58386f" & ex.ToString()
            Dim result As DialogResult =
                MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("c0b2a8934a4b6f4171e72daf2f981f842"), ex.Message, ""), Application.ProductName & FormResources.ErrorResources.GetString("c0b1d013b05723e3429f497f52b3f5633"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region
#Region "Methods"

    ''' <param name="bUpdateUI">True indicates that the various display controsl shoul be reset</param>
    Private Sub LoadDataSourceIntoControls(Optional ByVal bUpdateUI As Boolean = True)


        ' _isLoading is True for the whole fill and is cleared in Finally, so it is reset even
        ' when a cast or property read throws. When oDataSource is Nothing, no control is changed.
        Try
            _isLoading = True
            If Not oDataSource Is Nothing Then
                If bUpdateUI Then
                    With oDataSource
                        ' With the default name in use, ConnectionStringTextBox keeps whatever
                        ' text it already had.
                        CustomNameCheckBox.Checked = Not oDataSource.UseDefaultName
                        If Not oDataSource.UseDefaultName Then
                            ConnectionStringTextBox.Text = .DisplayName
                        End If

                        ' The first item whose type matches is selected. If no item matches, the
                        ' current selection is left as it is.
                        For Each item As ucDataSources.DataSourceItem In DataSourceList.Items
                            If item.DataSourceType = .DataSourceType Then
                                DataSourceList.SelectedItem = item
                                Exit For
                            End If
                        Next

                        For Each item As ucDataSources.ConnectionTypeItem In ConnectionTypeList.Items
                            If item.ConnectionType = .ConnectionType Then
                                ConnectionTypeList.SelectedItem = item
                                Exit For
                            End If
                        Next
                    End With
                End If
                Select Case oDataSource.DataSourceType
                    Case TALBETOR.DataSourceTypeEnum.Access,
                        TALBETOR.DataSourceTypeEnum.Access97_2003,
                        TALBETOR.DataSourceTypeEnum.Excel,
                        TALBETOR.DataSourceTypeEnum.Excel97_2003,
                        TALBETOR.DataSourceTypeEnum.XML,
                        TALBETOR.DataSourceTypeEnum.SavedTransform,
                        TALBETOR.DataSourceTypeEnum.Text
                        ' The CType casts assume DataSourceSettings matches DataSourceType. A
                        ' mismatch throws, and the Catch wraps the error in an
                        ' ApplicationException with the original as the inner exception.
                        Dim fileSettings As TALBETOR.CDataSourceFile = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
                        FileNameBox.Text = fileSettings.Filename
                        ' For file types, AliasTextBox shows the username, DescriptionTextBox the
                        ' password and ReadOnlyCheckBox the HasHeader flag.
                        AliasTextBox.Text = fileSettings.Username
                        DescriptionTextBox.Text = fileSettings.Password
                        SecurityPanel.Visible = fileSettings.HasSecurity
                        ReadOnlyCheckBox.Checked = fileSettings.HasHeader
                        fileSettings = Nothing
                    Case TALBETOR.DataSourceTypeEnum.ConnectString  'custom 
                        Dim customSettings As TALBETOR.CDataSourceCustom = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceCustom)
                        ConnectStringBox.Text = customSettings.ConnectString
                        customSettings = Nothing

                    Case TALBETOR.DataSourceTypeEnum.MySQL  'mysql
                        Dim mySqlSettings As TALBETOR.CDataSourceMySQL = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceMySQL)
                        UserTextBox.Text = mySqlSettings.Server
                        DatabaseTextBox2.Text = mySqlSettings.Database
                        DatabaseTextBox.Text = mySqlSettings.Username
                        KeyTextBox.Text = mySqlSettings.Password
                        PortTextBox.Text = mySqlSettings.Port
                        ' The port check box follows whether a port is stored. Port "5000" checks
                        ' it, and an empty string clears it.
                        If mySqlSettings.Port <> "" Then
                            MySqlPortCheckBox.Checked = True
                        Else
                            MySqlPortCheckBox.Checked = False
                        End If
                        mySqlSettings = Nothing
                    Case TALBETOR.DataSourceTypeEnum.Oracle  'oracle
                        Dim oracle As TALBETOR.CDataSourceOracle = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceOracle)
                        ' FileModeRadio mirrors UseNTLogin. With that login the credential boxes
                        ' are emptied, so stored credentials are not shown.
                        FileModeRadio.Checked = oracle.UseNTLogin
                        OracleDatabaseComboBox.Text = oracle.Database
                        If oracle.UseNTLogin Then
                            HostTextBox.Text = ""
                            NameTextBox.Text = ""
                        Else
                            HostTextBox.Text = oracle.Username
                            NameTextBox.Text = oracle.Password
                        End If
                        oracle = Nothing
                    Case TALBETOR.DataSourceTypeEnum.SQLServer  'mssql
                        Dim sqlSettings As TALBETOR.CDataSourceSQL = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceSQL)
                        ' DatabaseSourceRadioButton mirrors UseNTLogin. The database name is
                        ' filled in either case, after the credential boxes.
                        DatabaseSourceRadioButton.Checked = sqlSettings.UseNTLogin
                        SqlServerComboBox.Text = sqlSettings.Server
                        If sqlSettings.UseNTLogin Then
                            LookupKeyTextBox.Text = ""
                            FilePathTextBox.Text = ""
                        Else
                            LookupKeyTextBox.Text = sqlSettings.Username
                            FilePathTextBox.Text = sqlSettings.Password
                        End If
                        SqlDatabaseComboBox.Text = sqlSettings.Database
                        sqlSettings = Nothing
                End Select
            End If

        Catch ex As Exception
            Throw New System.ApplicationException("c0bff994569668003f780a6ecda44a069", ex)
        Finally
            _isLoading = False
        End Try
    End Sub


#End Region
End Class
End Namespace
