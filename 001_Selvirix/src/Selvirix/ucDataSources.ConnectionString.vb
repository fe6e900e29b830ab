' Tracks the editing state of one data source, builds its connection string from the typed
' settings object and the form's check boxes, and keeps a most-recently-used list of Oracle
' database names. Input handlers call ChangeState with Changed, which combines that with a New or
' Opened state and raises StateChanged. BuildConnectionString reads oDataSource.DataSourceType and
' writes ConnectString and Valid back to oDataSource, calling ChangeState itself only when the
' string really differs. The Oracle list is reloaded from application settings each time its combo
' box gains focus. SaveOracleDbHistory moves the current name to the top, trims the list to
' MaxDBItems and stores it back.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucDataSources
    Inherits System.Windows.Forms.UserControl

#Region "Global Resources"

#End Region

#Region "State Machine"
    ''' <summary>
    ''' Changed and Error act as modifiers. From New they give NewChanged or NewError, and from
    ''' Opened they give OpenedChanged or OpenedError. From any other current state they leave it as
    ''' it is, so New, then Changed, then Error stays NewChanged. Every other value replaces the
    ''' state outright.
    ''' </summary>
    Friend Sub ChangeState(ByVal NewState As ItemStateEnum)
        ' While _isLoading is set there is no state change and no event, so controls can be filled
        ' in code without marking the item as changed.
        If _isLoading Then Return
        Select Case NewState
            Case ItemStateEnum.Changed
                Select Case _currentState
                    Case ItemStateEnum.New
                        _currentState = ItemStateEnum.NewChanged
                    Case ItemStateEnum.Opened
                        _currentState = ItemStateEnum.OpenedChanged
                End Select
            Case ItemStateEnum.Error
                Select Case _currentState
                    Case ItemStateEnum.New
                        _currentState = ItemStateEnum.NewError
                    Case ItemStateEnum.Opened
                        _currentState = ItemStateEnum.OpenedError
                End Select
            Case Else
                _currentState = NewState
        End Select
        ' Raised on every call that gets past the loading guard, including calls that left the
        ' state unchanged.
        RaiseEvent StateChanged(_currentState)
    End Sub
#End Region

#Region "Control Changed Event"
    ''' <summary>
    ''' These check boxes choose the HDR option and whether a port is used when the connection
    ''' string is built, but this handler only marks the item changed. It does not rebuild the
    ''' string.
    ''' </summary>
    Private Sub OnInputChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles ReadOnlyCheckBox.CheckedChanged, MySqlPortCheckBox.CheckedChanged
        ChangeState(ItemStateEnum.Changed)
    End Sub
#End Region

#Region "Form Helpers - DataSource Helpers"
    ''' <summary>
    ''' Every branch casts DataSourceSettings to the class its type expects, so a mismatched
    ''' settings object throws InvalidCastException. Every branch except SavedTransform marks the item
    ''' Changed only if the new string differs, and always clears Valid.
    ''' </summary>
    Private Sub BuildConnectionString()
        ' _Options carries only the HDR part, which the Excel, Excel97_2003 and Text branches use.
        Dim _ConnectionString As New System.Text.StringBuilder, _Options As String

        Select Case oDataSource.DataSourceType
            Case DataSourceTypeEnum.Access
                Dim _Access As CDataSourceFile
                Dim _AccessBuffer As String
                _Access = CType(oDataSource.DataSourceSettings, CDataSourceFile)
                ' The extension is upper-cased before the check, so ".accdb" and ".AccDb" both
                ' pick the ACE provider. Any other extension, including none, falls to Jet 4.0.
                If (System.IO.Path.GetExtension(_Access.Filename).ToUpper = ".ACCDB") Then
                    _ConnectionString.Append("provider=Microsoft.ACE.OLEDB.12.0;data source=" & _Access.Filename & ";")

                Else
                    _ConnectionString.Append("provider=Microsoft.Jet.OLEDB.4.0;data source=" & _Access.Filename & ";")

                End If
                ' Credentials are added only when a username is set. A password with an empty
                ' username is left out of the string.
                If _Access.Username <> "" Then
                    _AccessBuffer = _Access.Password
                    _ConnectionString.Append("user id=" & _Access.Username & "; pwd=" & _AccessBuffer & ";")

                End If
                _Access = Nothing
                ' The comparison must come before the assignment, or the strings would always
                ' match and the item would never be marked changed.
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

            Case DataSourceTypeEnum.Access97_2003
                Dim _Access As CDataSourceFile
                Dim _AccessBuffer As String
                _Access = CType(oDataSource.DataSourceSettings, CDataSourceFile)
                ' This type always uses the ACE provider, whatever the file's extension.
                _ConnectionString.Append("provider=Microsoft.ACE.OLEDB.12.0;data source=" & _Access.Filename & ";")
                If _Access.Username <> "" Then
                    _AccessBuffer = _Access.Password
                    _ConnectionString.Append("user id=" & _Access.Username & "; pwd=" & _AccessBuffer & ";")

                End If
                _Access = Nothing
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False


            Case DataSourceTypeEnum.Excel
                ' When ReadOnlyCheckBox is checked, HDR=Yes tells the OLE DB provider to treat the
                ' first row as column names. Unchecked gives HDR=No.
                If ReadOnlyCheckBox.Checked Then
                    _Options = "HDR=Yes"

                Else
                    _Options = "HDR=No"

                End If
                Dim _Excel As CDataSourceFile
                _Excel = CType(oDataSource.DataSourceSettings, CDataSourceFile)
                If (System.IO.Path.GetExtension(_Excel.Filename).ToUpper = ".XLSX") Then
                    ' Example: "C:\d\book.xlsx" with the box checked gives
                    ' provider=Microsoft.ACE.OLEDB.12.0;data source=C:\d\book.xlsx;Extended
                    ' Properties="Excel 12.0 Xml;HDR=Yes"; since each doubled quote in the literal
                    ' yields one quote character.
                    _ConnectionString.Append("provider=Microsoft.ACE.OLEDB.12.0;data source=" & _Excel.Filename & ";Extended Properties=""Excel 12.0 Xml;" & _Options & """;")

                Else
                    _ConnectionString.Append("provider=Microsoft.Jet.OLEDB.4.0;data source=" & _Excel.Filename & ";Extended Properties=""" & _Options & """;")

                End If
                _Excel = Nothing
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

            Case DataSourceTypeEnum.Excel97_2003
                If ReadOnlyCheckBox.Checked Then
                    _Options = "HDR=Yes"

                Else
                    _Options = "HDR=No"

                End If
                Dim _Excel97 As CDataSourceFile
                _Excel97 = CType(oDataSource.DataSourceSettings, CDataSourceFile)
                ' Always ACE with "Excel 12.0 Xml", regardless of the file's extension.
                _ConnectionString.Append("provider=Microsoft.ACE.OLEDB.12.0;data source=" & _Excel97.Filename & ";Extended Properties=""Excel 12.0 Xml;" & _Options & """;")
                _Excel97 = Nothing
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

            Case DataSourceTypeEnum.ConnectString
                Dim _Custom As CDataSourceCustom
                _Custom = CType(oDataSource.DataSourceSettings, CDataSourceCustom)
                ' A custom source copies its string verbatim from the settings object, with no
                ' parts added.
                If oDataSource.ConnectString <> _Custom.ConnectString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _Custom.ConnectString
                _Custom = Nothing
                oDataSource.Valid = False

            Case DataSourceTypeEnum.MySQL
                Dim _MYSQL As CDataSourceMySQL
                _MYSQL = CType(oDataSource.DataSourceSettings, CDataSourceMySQL)

                _ConnectionString.Append("server=" & _MYSQL.Server & ";")
                ' A port is written only when the check box is ticked and PortTextBox is
                ' non-empty, but the value comes from the settings' Port rather than the text box.
                ' Server db1 with port 3307 gives "server=db1;Port=3307;database=…".
                If MySqlPortCheckBox.Checked And PortTextBox.Text <> "" Then
                    _ConnectionString.Append("Port=" & _MYSQL.Port & ";")

                End If
                _ConnectionString.Append("database=" & _MYSQL.Database & ";")
                _ConnectionString.Append("user id=" & _MYSQL.Username & "; pwd=" & _MYSQL.Password & ";")
                _MYSQL = Nothing

                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

            Case DataSourceTypeEnum.Oracle
                Dim _Oracle As CDataSourceOracle
                _Oracle = CType(oDataSource.DataSourceSettings, CDataSourceOracle)
                _ConnectionString.Append("Data Source=" & _Oracle.Database & ";")
                ' CredentialsRadio chooses between user id/pwd and integrated security. Both forms
                ' end with Enlist=false and no trailing semicolon.
                If CredentialsRadio.Checked Then
                    _ConnectionString.Append("user id=" & _Oracle.Username & "; pwd=" & _Oracle.Password & ";Enlist=false")

                Else
                    _ConnectionString.Append("integrated security=SSPI;Enlist=false")

                End If
                _Oracle = Nothing
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

            ' This Case has no statements, and VB does not fall through to SQLServer, so a SavedTransform
            ' source keeps its old ConnectString and Valid flag.
            Case DataSourceTypeEnum.SavedTransform
            Case DataSourceTypeEnum.SQLServer
                ' If ConnectionType is neither SQLServer nor OLE, the builder stays empty and
                ' ConnectString becomes "".
                Select Case oDataSource.ConnectionType
                    Case ConnectionTypeEnum.SQLServer
                        Dim _SQL As CDataSourceSQL
                        _SQL = CType(oDataSource.DataSourceSettings, CDataSourceSQL)
                        _ConnectionString.Append("data source=" & _SQL.Server & ";initial catalog=" & _SQL.Database & ";")
                        ' With UseNTLogin set, SSPI is used and the username and password are left
                        ' out.
                        If _SQL.UseNTLogin Then
                            _ConnectionString.Append("integrated security=SSPI;")
                        Else
                            _ConnectionString.Append("user id=" & _SQL.Username & "; pwd=" & _SQL.Password & ";")

                        End If
                        _SQL = Nothing
                    Case ConnectionTypeEnum.OLE
                        Dim _SQL As CDataSourceSQL
                        _SQL = CType(oDataSource.DataSourceSettings, CDataSourceSQL)
                        ' Same as the SQLServer form above, but with a provider=SQLOLEDB prefix
                        ' for OLE DB use.
                        _ConnectionString.Append("provider=SQLOLEDB;Data Source=" & _SQL.Server & ";initial catalog=" & _SQL.Database & ";")
                        If _SQL.UseNTLogin Then
                            _ConnectionString.Append("integrated security=SSPI;")
                        Else
                            _ConnectionString.Append("user id=" & _SQL.Username & "; pwd=" & _SQL.Password & ";")

                        End If
                        _SQL = Nothing
                End Select
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

            Case DataSourceTypeEnum.Text
                If ReadOnlyCheckBox.Checked Then
                    _Options = "HDR=Yes"

                Else
                    _Options = "HDR=No"

                End If
                Dim _Text As CDataSourceFile
                _Text = CType(oDataSource.DataSourceSettings, CDataSourceFile)
                ' Text sources always use ACE, and their Extended Properties hold only the HDR
                ' option.
                _ConnectionString.Append("provider=Microsoft.ACE.OLEDB.12.0;data source=" & _Text.Filename & ";Extended Properties=""" & _Options & """;")
                _Text = Nothing
                If oDataSource.ConnectString <> _ConnectionString.ToString Then ChangeState(ItemStateEnum.Changed)
                oDataSource.ConnectString = _ConnectionString.ToString
                oDataSource.Valid = False

        End Select

    End Sub
#End Region

#Region "Form Helpers - Combo Helpers"
    ''' <summary>
    ''' Returns only the file name, without its folder, when the extension suits the type and the
    ''' file exists. Otherwise, and for types not listed, it returns "". "C:\data\x.mdb" with
    ''' Access gives "x.mdb".
    ''' </summary>
    Private Function GetValidFileName(ByVal Filename As String, ByVal DataSourceType As DataSourceTypeEnum) As String
        ' An empty name returns at once, without touching the file system.
        If Filename = "" Then Return ""
        Select Case DataSourceType
            Case TALBETOR.DataSourceTypeEnum.Access
                ' Each type accepts one extension: Access .MDB, Access97_2003 .ACCDB, Excel .XLS,
                ' Excel97_2003 .XLSX, SavedTransform .PR2 and Oracle .TNS.
                If System.IO.Path.GetExtension(Filename).ToUpper = ".MDB" Then
                    ' File.Exists returns False for a folder or an unreadable path as well as a
                    ' missing file, so those also end with "".
                    If System.IO.File.Exists(Filename) = True Then
                        Return System.IO.Path.GetFileName(Filename)
                    End If
                End If

            Case TALBETOR.DataSourceTypeEnum.Access97_2003
                If System.IO.Path.GetExtension(Filename).ToUpper = ".ACCDB" Then
                    If System.IO.File.Exists(Filename) = True Then
                        Return System.IO.Path.GetFileName(Filename)
                    End If
                End If

            Case TALBETOR.DataSourceTypeEnum.Excel
                If System.IO.Path.GetExtension(Filename).ToUpper = ".XLS" Then
                    If System.IO.File.Exists(Filename) = True Then
                        Return System.IO.Path.GetFileName(Filename)
                    End If
                End If

            Case TALBETOR.DataSourceTypeEnum.Excel97_2003
                If System.IO.Path.GetExtension(Filename).ToUpper = ".XLSX" Then
                    If System.IO.File.Exists(Filename) = True Then
                        Return System.IO.Path.GetFileName(Filename)
                    End If
                End If

            Case TALBETOR.DataSourceTypeEnum.SavedTransform
                If System.IO.Path.GetExtension(Filename).ToUpper = ".PR2" Then
                    If System.IO.File.Exists(Filename) = True Then
                        Return System.IO.Path.GetFileName(Filename)
                    End If
                End If

            Case TALBETOR.DataSourceTypeEnum.Oracle
                If System.IO.Path.GetExtension(Filename).ToUpper = ".TNS" Then
                    If System.IO.File.Exists(Filename) = True Then
                        Return System.IO.Path.GetFileName(Filename)
                    End If
                End If

        End Select
        ' Reached for a wrong extension, a missing file, or a type with no Case above.
        Return ""
    End Function

    ''' <summary>
    ''' Puts the combo's current text first in its item list, trims the list and saves it to
    ''' application settings. Newest names stay first.
    ''' </summary>
    Private Sub SaveOracleDbHistory()


        Dim _selectedIndex As Integer = -1
        ' The match is exact and case-sensitive, so "ORCL" and "orcl" count as two entries.
        For i As Integer = 0 To Me.OracleDatabaseComboBox.Items.Count - 1
            If Me.OracleDatabaseComboBox.Items(i).ToString = Me.OracleDatabaseComboBox.Text Then
                _selectedIndex = i
                Exit For
            End If
        Next

        If _selectedIndex = -1 Then
            ' A name not found in the list is added at the top.
            Me.OracleDatabaseComboBox.Items.Insert(0, Me.OracleDatabaseComboBox.Text)
        Else
            Dim _selectedName As String = Me.OracleDatabaseComboBox.Items(_selectedIndex).ToString
            Me.OracleDatabaseComboBox.Items.RemoveAt(_selectedIndex)
            Me.OracleDatabaseComboBox.Items.Insert(0, _selectedName)
            ' Sets the text again so the combo still shows the moved name after the item was
            ' removed and reinserted.
            Me.OracleDatabaseComboBox.Text = _selectedName
        End If


        ' Removes items from the end, so the oldest names go first. With MaxDBItems 5 and six
        ' items, the last one is dropped.
        Do While Me.OracleDatabaseComboBox.Items.Count > FormResources.ApplicatonSettings.Data.MaxDBItems
            Me.OracleDatabaseComboBox.Items.RemoveAt(Me.OracleDatabaseComboBox.Items.Count - 1)
        Loop

        Dim _DBList As New List(Of String)
        If Me.OracleDatabaseComboBox.Items.Count > 0 Then
            For i As Integer = 0 To Me.OracleDatabaseComboBox.Items.Count - 1
                _DBList.Add(Me.OracleDatabaseComboBox.Items(i).ToString)
            Next
        End If

        ' Replaces the stored setting with a new list in the combo's current order.
        FormResources.ApplicatonSettings.Data.OracleDBList = _DBList

    End Sub

    ''' <summary>
    ''' Refills the combo's items from settings while keeping whatever the user had typed.
    ''' </summary>
    Private Sub LoadOracleDbHistory()
        Dim _list As List(Of String) = FormResources.ApplicatonSettings.Data.OracleDBList
        ' The text is saved first so it can be put back after the items are replaced.
        Dim _temp As String = Me.OracleDatabaseComboBox.Text
        Me.OracleDatabaseComboBox.Items.Clear()
        ' If the stored list is Nothing, Count throws, and OnOracleDatabaseGotFocus's Catch
        ' handles the exception.
        If _list.Count > 0 Then
            For Each _item As String In _list
                Dim i = Me.OracleDatabaseComboBox.Items.Add(_item)
            Next
        End If

        If _temp <> "" Then
            Me.OracleDatabaseComboBox.Text = _temp
            ' Selecting all of the restored text means the user's next keystroke replaces it.
            Me.OracleDatabaseComboBox.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Reloads on every focus, so the list reflects the settings as they are at that moment.
    ''' </summary>
    Private Sub OnOracleDatabaseGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles OracleDatabaseComboBox.GotFocus
        Try
            LoadOracleDbHistory()
        Catch ex As Exception
            ' LastError keeps the full exception text with its stack trace. The message box shows
            ' only ex.Message, and the error is not rethrown.
            AppGlobal.LastError = "Load Oracle DB List" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("LoadOracleDBList"),
                                                  ex.Message, ""),
                            Application.ProductName & " - " & FormResources.ErrorResources.GetString("ApplicationError"),
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Any text change clears the error marks on both the combo and DataSourceList and marks the
    ''' item changed. Setting Text in code, as the history methods do, can also raise this event and
    ''' so reach ChangeState.
    ''' </summary>
    Private Sub ClearErrorIndicators(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles OracleDatabaseComboBox.TextChanged
        Me.ValidationErrorProvider.SetError(Me.OracleDatabaseComboBox, Nothing)
        Me.ValidationErrorProvider.SetError(Me.DataSourceList, Nothing)
        ChangeState(ItemStateEnum.Changed)
    End Sub

End Class
End Namespace
