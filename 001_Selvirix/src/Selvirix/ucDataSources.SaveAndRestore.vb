' Copies the values typed into this control's fields onto the current data source object and keeps
' one saved settings object per source type, so that switching back to a type can bring its
' earlier entries back. SaveDataSource reads the type chosen in DataSourceList, writes the
' matching settings object, sets the display name either automatically or from
' ConnectionStringTextBox, and then picks a connection type. CacheLastSourceSettings and
' RestoreLastSourceSettings share the oLastSource fields: the first records the current settings
' object under its type, and the second puts a recorded object back for a given type. ClearFields
' resets the per-type inputs, the two radio handlers switch the SQL Server credential fields on
' and off, and LoadSqlServers and LoadSqlDatabases fill the two SQL Server combo boxes, reporting
' failures in a message box instead of throwing.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucDataSources
    Inherits System.Windows.Forms.UserControl

#Region " Component Designer generated code "

#End Region

#Region "Events & Methods - Private"

    ''' <summary>
    ''' Writes the form into oDataSource and does nothing when there is no data source. Any
    ''' exception along the way, such as a failed cast, is wrapped in an ApplicationException, so
    ''' callers see a single exception type for a failed save.
    ''' </summary>
    Private Sub SaveDataSource()

        Try
            If oDataSource IsNot Nothing Then
                With oDataSource
                    .DataSourceType = CType(DataSourceList.SelectedItem, _
                                                            DataSourceItem).DataSourceType
                    ' The resource name is only a placeholder. Every branch of the Select below
                    ' overwrites DisplayName, so it remains only for a source type that no Case
                    ' handles.
                    .DisplayName = FormResources.MainResources.GetString("RESID_MYDATA")
                End With
                Select Case oDataSource.DataSourceType
                    Case TALBETOR.DataSourceTypeEnum.Access, TALBETOR.DataSourceTypeEnum.Access97_2003, TALBETOR.DataSourceTypeEnum.Excel, _
                         TALBETOR.DataSourceTypeEnum.Excel97_2003, TALBETOR.DataSourceTypeEnum.SavedTransform, TALBETOR.DataSourceTypeEnum.XML

                        ' The cast requires DataSourceSettings to already hold a CDataSourceFile
                        ' for this type. If it holds another settings class, CType throws
                        ' InvalidCastException, which the Catch below wraps.
                        With CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
                            .Filename = Me.FileNameBox.Text
                            .Username = Me.AliasTextBox.Text
                            .Password = Me.DescriptionTextBox.Text
                            ' HasSecurity follows whether SecurityPanel is currently shown, not a
                            ' check box, so hiding the panel saves the source as unsecured.
                            .HasSecurity = Me.SecurityPanel.Visible
                            .HasHeader = Me.ReadOnlyCheckBox.Checked
                        End With

                        ' name this datasource the same as the filename minus the path
                        oDataSource.UseDefaultName = (CustomNameCheckBox.Checked = False)

                        ' Example: with FileNameBox holding data\sales.xlsx and the custom-name
                        ' box unchecked, the display name becomes sales.xlsx.
                        If (CustomNameCheckBox.Checked = False) Then
                            ' the source is named automatically: the datasource name is the file name
                            oDataSource.DisplayName = IO.Path.GetFileName(FileNameBox.Text)
                        Else
                            ' in this case the datasource name is given by user
                            oDataSource.DisplayName = ConnectionStringTextBox.Text
                        End If


                    Case TALBETOR.DataSourceTypeEnum.MySQL
                        With CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceMySQL)
                            .Server = UserTextBox.Text
                            .Database = DatabaseTextBox2.Text
                            .Username = DatabaseTextBox.Text
                            .Password = KeyTextBox.Text
                            ' The port is stored as text. When the port box is unchecked, an empty
                            ' string is stored and no port is kept.
                            If MySqlPortCheckBox.Checked Then
                                .Port = PortTextBox.Text
                            Else
                                .Port = ""
                            End If
                        End With
                        oDataSource.UseDefaultName = (CustomNameCheckBox.Checked = False)
                        If (CustomNameCheckBox.Checked = False) Then
                            ' The parts come from Username (DatabaseTextBox), Server (UserTextBox)
                            ' and Database (DatabaseTextBox2), in that order. For example, report,
                            ' db1 and sales give report@db1/sales.
                            oDataSource.DisplayName = DatabaseTextBox.Text & "@"c & UserTextBox.Text & "/"c & DatabaseTextBox2.Text
                        Else
                            oDataSource.DisplayName = ConnectionStringTextBox.Text
                        End If

                    Case TALBETOR.DataSourceTypeEnum.Oracle
                        With CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceOracle)
                            .Database = OracleDatabaseComboBox.Text
                            .UseNTLogin = Me.FileModeRadio.Checked
                            ' With FileModeRadio checked, the stored credentials are blanked, so
                            ' no text left in HostTextBox or NameTextBox is saved with an NT-login
                            ' source.
                            If (.UseNTLogin = True) Then
                                .Username = ""
                                .Password = ""
                            Else
                                .Username = HostTextBox.Text
                                .Password = NameTextBox.Text
                            End If
                        End With
                        oDataSource.UseDefaultName = (CustomNameCheckBox.Checked = False)

                        If (CustomNameCheckBox.Checked = False) Then
                            ' HostTextBox is what is stored as Username above, so the automatic
                            ' name reads user@database. For example, reader and orcl give
                            ' reader@orcl.
                            oDataSource.DisplayName = HostTextBox.Text & "@"c & OracleDatabaseComboBox.Text
                        Else
                            ' in this case the datasource name is given by user
                            oDataSource.DisplayName = ConnectionStringTextBox.Text
                        End If

                    Case TALBETOR.DataSourceTypeEnum.SQLServer
                        With CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceSQL)
                            .Server = SqlServerComboBox.Text
                            .UseNTLogin = Me.DatabaseSourceRadioButton.Checked
                            ' DatabaseSourceRadioButton checked means NT login. The credential
                            ' boxes are then ignored and empty strings are stored, which matches
                            ' the handler below that disables those boxes.
                            If (.UseNTLogin = True) Then
                                .Username = ""
                                .Password = ""
                            Else
                                .Username = Me.LookupKeyTextBox.Text
                                .Password = Me.FilePathTextBox.Text
                            End If
                            .Database = Me.SqlDatabaseComboBox.Text
                        End With
                        oDataSource.UseDefaultName = (CustomNameCheckBox.Checked = False)

                        If (CustomNameCheckBox.Checked = False) Then
                            ' Example: database sales on server SRV1 gives sales@SRV1.
                            oDataSource.DisplayName = SqlDatabaseComboBox.Text & "@"c & SqlServerComboBox.Text
                        Else
                            ' in this case the datasource name is given by user
                            oDataSource.DisplayName = ConnectionStringTextBox.Text
                        End If

                    ' Stores the same file fields as the Access, Excel and XML branch. This type
                    ' also falls back to an OLE connection below.
                    Case TALBETOR.DataSourceTypeEnum.Text

                        With CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
                            .Filename = Me.FileNameBox.Text
                            .Username = Me.AliasTextBox.Text
                            .Password = Me.DescriptionTextBox.Text
                            .HasSecurity = Me.SecurityPanel.Visible
                            .HasHeader = Me.ReadOnlyCheckBox.Checked
                        End With

                        oDataSource.UseDefaultName = (CustomNameCheckBox.Checked = False)

                        If (CustomNameCheckBox.Checked = False) Then
                            oDataSource.DisplayName = "" & IO.Path.GetFileName(FileNameBox.Text)
                        Else
                            ' in this case the datasource name is given by user
                            oDataSource.DisplayName = ConnectionStringTextBox.Text
                        End If

                    Case TALBETOR.DataSourceTypeEnum.ConnectString

                        With CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceCustom)
                            .ConnectString = Me.ConnectStringBox.Text
                        End With

                        oDataSource.UseDefaultName = (CustomNameCheckBox.Checked = False)

                        If (CustomNameCheckBox.Checked = False) Then
                            ' The automatic name depends on the DatabaseType already set on
                            ' oDataSource, not on the text of the connect string. Any database
                            ' type not listed gets the generic name.
                            Select Case oDataSource.DatabaseType
                                Case TALBETOR.DatabaseTypeEnum.Filemaker
                                    oDataSource.DisplayName = "FileMaker Database"
                                Case TALBETOR.DatabaseTypeEnum.FoxPro
                                    oDataSource.DisplayName = "FoxPro Database"
                                Case TALBETOR.DatabaseTypeEnum.dBase
                                    oDataSource.DisplayName = "dBase File"
                                Case Else
                                    oDataSource.DisplayName = "Custom Data Source"
                            End Select
                        Else
                            ' in this case the datasource name is given by user
                            oDataSource.DisplayName = ConnectionStringTextBox.Text
                        End If


                End Select

                ' An explicit choice from ConnectionTypeList counts only when the list is shown
                ' and has a selection. Otherwise the connection type is derived from the source
                ' type below.
                If ConnectionTypeList.Visible And ConnectionTypeList.SelectedIndex > -1 Then
                    oDataSource.ConnectionType = CType(ConnectionTypeList.SelectedItem, _
                                                        ConnectionTypeItem).ConnectionType

                Else
                    ' Example: a MySQL source with the list hidden gets ConnectionTypeEnum.MySQL,
                    ' while an Excel source gets OLE.
                    Select Case oDataSource.DataSourceType
                        Case TALBETOR.DataSourceTypeEnum.Access, TALBETOR.DataSourceTypeEnum.Access97_2003, _
                             TALBETOR.DataSourceTypeEnum.Excel, TALBETOR.DataSourceTypeEnum.Excel97_2003, TALBETOR.DataSourceTypeEnum.Text
                            oDataSource.ConnectionType = TALBETOR.ConnectionTypeEnum.OLE
                        Case TALBETOR.DataSourceTypeEnum.MySQL
                            oDataSource.ConnectionType = TALBETOR.ConnectionTypeEnum.MySQL
                        Case TALBETOR.DataSourceTypeEnum.Oracle
                            oDataSource.ConnectionType = TALBETOR.ConnectionTypeEnum.Oracle
                        Case TALBETOR.DataSourceTypeEnum.SQLServer
                            oDataSource.ConnectionType = TALBETOR.ConnectionTypeEnum.SQLServer
                        ' SavedTransform, XML and Custom fall through to OLE.
                        Case Else
                            oDataSource.ConnectionType = TALBETOR.ConnectionTypeEnum.OLE
                    End Select
                End If
            End If
        Catch exp As Exception
            ' The message is a resource key, and the original exception is kept as InnerException
            ' for whoever catches this.
            Throw New ApplicationException("RESID_ERR_DATASOURCEUPDATE", exp)
        Finally
            ' _isLoading is cleared on every exit, whether the save succeeded, threw an exception
            ' or found no data source.
            _isLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the NT-login option changes. Checked disables the username and password inputs and
    ''' clears their validation errors, so no stale error marker stays on a disabled box.
    ''' </summary>
    Private Sub SqlNtLoginCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseSourceRadioButton.CheckedChanged
        QueryLabel.Enabled = Not DatabaseSourceRadioButton.Checked
        LookupKeyTextBox.Enabled = Not DatabaseSourceRadioButton.Checked
        FilePathLabel.Enabled = Not DatabaseSourceRadioButton.Checked
        FilePathTextBox.Enabled = Not DatabaseSourceRadioButton.Checked

        If DatabaseSourceRadioButton.Checked Then
            Me.ValidationErrorProvider.SetError(LookupKeyTextBox, Nothing)
            Me.ValidationErrorProvider.SetError(FilePathTextBox, Nothing)
        End If

        ' The state is marked Changed on both checking and unchecking, but _hasChanges is set only
        ' when this button becomes checked.
        ChangeState(ItemStateEnum.Changed)

        If DatabaseSourceRadioButton.Checked Then
            _hasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' The counterpart of the handler above. Checking FileSourceRadioButton enables the username
    ''' and password inputs that SaveDataSource stores for SQL Server when NT login is off.
    ''' </summary>
    Private Sub SqlLoginCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileSourceRadioButton.CheckedChanged

        QueryLabel.Enabled = FileSourceRadioButton.Checked
        LookupKeyTextBox.Enabled = FileSourceRadioButton.Checked
        FilePathLabel.Enabled = FileSourceRadioButton.Checked
        FilePathTextBox.Enabled = FileSourceRadioButton.Checked

        ChangeState(ItemStateEnum.Changed)

        If FileSourceRadioButton.Checked Then
            _hasChanges = True
        End If
    End Sub

#End Region

#Region " Internal Methods "

    ''' <summary>
    ''' Resets every per-type input to its empty default. Setting the radio buttons below raises
    ''' their CheckedChanged handlers, which call ChangeState(Changed), so ChangeState(New) is
    ''' called last so that it wins.
    ''' </summary>
    Private Sub ClearFields()

        FileNameBox.Text = ""
        AliasTextBox.Text = ""
        DescriptionTextBox.Text = ""
        ' Hiding the panel means a later save stores HasSecurity = False for file sources unless
        ' the panel is shown again.
        SecurityPanel.Visible = False

        ConnectStringBox.Text = ""

        UserTextBox.Text = ""
        DatabaseTextBox2.Text = ""
        DatabaseTextBox.Text = ""
        KeyTextBox.Text = ""
        PortTextBox.Text = ""

        OracleDatabaseComboBox.Text = ""
        ' Returns the Oracle inputs to credentials mode, so the Oracle username and password are
        ' saved again.
        FileModeRadio.Checked = False
        CredentialsRadio.Checked = True
        HostTextBox.Text = ""
        NameTextBox.Text = ""

        ' Returns the SQL Server inputs to username/password login. FileSourceRadioButton becoming
        ' checked re-enables the credential boxes through its handler.
        DatabaseSourceRadioButton.Checked = False
        FileSourceRadioButton.Checked = True
        SqlDatabaseComboBox.Text = ""
        LookupKeyTextBox.Text = ""
        FilePathTextBox.Text = ""

        ChangeState(ItemStateEnum.New)
    End Sub

    ''' <summary>
    ''' Records the current source type in _dataSourceType and keeps the current settings object in
    ''' the field for that type. MySQL has no Case, so its settings are not kept.
    ''' </summary>
    Private Sub CacheLastSourceSettings()
        _dataSourceType = oDataSource.DataSourceType

        Select Case _dataSourceType
            Case TALBETOR.DataSourceTypeEnum.Access
                oLastSourceAccess = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
            Case TALBETOR.DataSourceTypeEnum.Access97_2003
                oLastSourceAccess97 = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
            Case TALBETOR.DataSourceTypeEnum.ConnectString
                oLastSourceCustom = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceCustom)
            Case TALBETOR.DataSourceTypeEnum.Excel
                oLastSourceExcel = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
            Case TALBETOR.DataSourceTypeEnum.Excel97_2003
                oLastSourceExcel97 = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
            Case TALBETOR.DataSourceTypeEnum.Oracle
                oLastSourceOracle = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceOracle)
            Case TALBETOR.DataSourceTypeEnum.SavedTransform
                oLastSourceSavedTransform = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
            Case TALBETOR.DataSourceTypeEnum.SQLServer
                oLastSourceSQL = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceSQL)
            Case TALBETOR.DataSourceTypeEnum.Text
                oLastSourceText = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
            Case TALBETOR.DataSourceTypeEnum.XML
                oLastSourceXML = CType(oDataSource.DataSourceSettings, TALBETOR.CDataSourceFile)
        End Select

    End Sub


    ''' <summary>
    ''' For the given type, puts a previously kept settings object back onto oDataSource. When
    ''' nothing was kept for that type, or the type is MySQL, the current settings are left
    ''' untouched.
    ''' </summary>
    Private Sub RestoreLastSourceSettings(ByVal dstp As TALBETOR.DataSourceTypeEnum)

        If oDataSource IsNot Nothing Then

            Select Case dstp
                Case TALBETOR.DataSourceTypeEnum.Access
                    If (oLastSourceAccess IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceAccess
                    End If


                Case TALBETOR.DataSourceTypeEnum.Access97_2003
                    If (oLastSourceAccess97 IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceAccess97
                    End If

                Case TALBETOR.DataSourceTypeEnum.ConnectString
                    If (oLastSourceCustom IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceCustom
                    End If

                Case TALBETOR.DataSourceTypeEnum.Excel
                    If (oLastSourceExcel IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceExcel
                    End If


                Case TALBETOR.DataSourceTypeEnum.Excel97_2003
                    If (oLastSourceExcel97 IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceExcel97
                    End If


                Case TALBETOR.DataSourceTypeEnum.Oracle
                    If (oLastSourceOracle IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceOracle
                    End If

                Case TALBETOR.DataSourceTypeEnum.SavedTransform
                    If (oLastSourceSavedTransform IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceSavedTransform
                    End If

                Case TALBETOR.DataSourceTypeEnum.SQLServer
                    If (oLastSourceSQL IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceSQL
                    End If

                Case TALBETOR.DataSourceTypeEnum.Text
                    If (oLastSourceText IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceText
                    End If

                Case TALBETOR.DataSourceTypeEnum.XML
                    If (oLastSourceXML IsNot Nothing) Then
                        oDataSource.DataSourceSettings = oLastSourceXML
                    End If

            End Select

        End If

    End Sub


    ''' <summary>
    ''' Runs synchronously on the UI thread and shows a wait cursor while the server list is
    ''' gathered.
    ''' </summary>
    Private Sub LoadSqlServers()
        ' Fills the server list with the names of the Database Servers that the
        ' computer knows about.

        Dim sl As Collections.ArrayList
        Dim saDB As Object
        Dim lbxItems As ComboBox.ObjectCollection

        Try

            ' Lets pending window messages, such as repaints, run before the blocking lookup
            ' starts.
            Application.DoEvents()

            Me.Cursor = Cursors.WaitCursor
            ' The combo box is cleared only after this call returns, so if the lookup throws, the
            ' previous list stays in place.
            sl = TALBETOR.DataUtils.GetSQLServerList

            lbxItems = SqlServerComboBox.Items

            ' empty the list to be filled out again
            lbxItems.Clear()

            ' now put the found items into the list
            For Each saDB In sl
                lbxItems.Add(saDB)
            Next
        Catch exp As System.Exception
            ' Records the full exception text in AppGlobal.LastError before showing the user only
            ' exp.Message.
            AppGlobal.LastError = "GetSQLServerList" & vbTab & exp.ToString

            Dim dmsg As Windows.Forms.DialogResult

            dmsg = MessageBox.Show(Me.FormResources.ErrorResources.GetString("RESID_ERR_GetSQLServerList") & vbCrLf & vbCrLf & exp.Message, _
                          Application.ProductName & " " & Me.FormResources.ErrorResources.GetString("RESID_ERR_GENERALERROR"), _
                          MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            ' Always restores the normal cursor, including after an error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lists the databases on the server named in SqlServerComboBox. It uses the same login choice
    ''' and credential boxes that SaveDataSource stores for SQL Server, so they must be filled in
    ''' before this runs.
    ''' </summary>
    Private Sub LoadSqlDatabases()
        ' Poll the SQLServer database to get a list of databases on it, and
        ' then add them to the combobox.
        Dim sl As Collections.ArrayList
        Dim saDB As Object
        Dim lbxItems As ComboBox.ObjectCollection


        Try


            ' With no server name there is nothing to query, so the list is emptied and the lookup
            ' is skipped. The Finally still runs.
            If SqlServerComboBox.Text = String.Empty Then
                SqlDatabaseComboBox.Items.Clear()
                Exit Sub
            End If

            Application.DoEvents()

            Me.Cursor = Cursors.WaitCursor
            ' Passes the NT-login flag together with LookupKeyTextBox and FilePathTextBox as the
            ' username and password.
            sl = TALBETOR.DataUtils.GetSQLServerDatabases(SqlServerComboBox.Text, DatabaseSourceRadioButton.Checked, LookupKeyTextBox.Text, FilePathTextBox.Text)

            ' A Nothing result empties the list instead of leaving databases from a previously
            ' chosen server. The Finally restores the cursor.
            If sl Is Nothing Then
                SqlDatabaseComboBox.Items.Clear()
                Exit Sub
            End If
            lbxItems = SqlDatabaseComboBox.Items

            ' empty the list to be filled out again
            lbxItems.Clear()

            ' now put the found items into the list
            For Each saDB In sl
                lbxItems.Add(saDB)
            Next
        Catch exp As System.Exception
            ' As in LoadSqlServers, the full exception text goes to AppGlobal.LastError and the
            ' user sees the formatted message.
            AppGlobal.LastError = "GetSQLServerDatabases: " & vbTab & exp.ToString

            Dim dmsg As DialogResult
            dmsg = MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString("RESID_ERR_GetSQLServerDatabases"), exp.Message, ""), Application.ProductName & " " & Me.FormResources.ErrorResources.GetString("RESID_ERR_GENERALERROR"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            ' Restores the cursor on every path, including both early exits above.
            Me.Cursor = Cursors.Default
        End Try


    End Sub

#End Region

End Class
End Namespace
