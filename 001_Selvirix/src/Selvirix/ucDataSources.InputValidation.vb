#Region "Imports"

'Custom.
Imports TALBETOR
Imports System.IO

#End Region

Namespace Selvirix
Partial Public Class ucDataSources
	Inherits System.Windows.Forms.UserControl

#Region "Class-level Declarations"

	'--Library access.

	'--Custom.

	'--Controls.

#End Region

#Region "Procedures"

#Region "Private"

#Region "Validators"

	''' <summary>
	''' Clears every error marker first so none from an earlier run stays. Each check runs without
	''' returning early, so all missing fields are marked in one pass.
	''' </summary>
	Private Function IsControlsValid() As Boolean

		'--Local declarations.
		Dim blnError As Boolean

		'--Initialize.
		blnError = False
		ValidationErrorProvider.Clear()
		'--Check for null value, some selection is required.
		If ConnectionStringTextBox.Enabled = True And ConnectionStringTextBox.Text = "" Then
			ValidationErrorProvider.SetError(ConnectionStringTextBox, FormResources.ErrorResources.GetString("ERROR1026"))
			blnError = True
		End If
		' The message for a missing connection type goes on FileNameBox.
		If ConnectionTypeList.Visible = True And ConnectionTypeList.SelectedIndex = -1 Then
			ValidationErrorProvider.SetError(FileNameBox, FormResources.ErrorResources.GetString("ERROR1027"))
			blnError = True
		End If
		Select Case oDataSource.DataSourceType
			Case DataSourceTypeEnum.Access, _
				DataSourceTypeEnum.Access97_2003, _
				DataSourceTypeEnum.Excel, _
				DataSourceTypeEnum.Excel97_2003, _
				DataSourceTypeEnum.SavedTransform, _
				DataSourceTypeEnum.XML

				If FileNameBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(FileNameBox, FormResources.ErrorResources.GetString("ERROR1005"))
					blnError = True
				Else
					' File.Exists returns False for a bad or unreadable path as well as a missing
					' one, so all three give the same error.
					If File.Exists(FileNameBox.Text) Then
					Else
						ValidationErrorProvider.SetError(FileNameBox, FormResources.ErrorResources.GetString("ERROR1028"))
						blnError = True
					End If
				End If
			Case DataSourceTypeEnum.ConnectString
				If ConnectStringBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(ConnectStringBox, FormResources.ErrorResources.GetString("ERROR1029"))
					blnError = True
				End If
			Case DataSourceTypeEnum.MySQL
				If UserTextBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(UserTextBox, FormResources.ErrorResources.GetString("ERROR1030"))
					blnError = True
				End If
				If DatabaseTextBox2.Text = String.Empty Then
					ValidationErrorProvider.SetError(DatabaseTextBox2, FormResources.ErrorResources.GetString("ERROR1031"))
					blnError = True
				End If
				If DatabaseTextBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(DatabaseTextBox, FormResources.ErrorResources.GetString("ERROR1032"))
					blnError = True
				End If
				If KeyTextBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(KeyTextBox, FormResources.ErrorResources.GetString("ERROR1033"))
					blnError = True
				End If
				' The port is required only while the checkbox is ticked, and then it must be
				' numeric.
				If MySqlPortCheckBox.Checked Then
					If PortTextBox.Text = String.Empty Then
						ValidationErrorProvider.SetError(PortTextBox, FormResources.ErrorResources.GetString("ERROR1032"))
						blnError = True
					ElseIf Not IsNumeric(PortTextBox.Text) Then
						ValidationErrorProvider.SetError(PortTextBox, FormResources.ErrorResources.GetString("ERROR1034"))
						blnError = True
					End If
				End If
			Case DataSourceTypeEnum.Oracle
				If OracleDatabaseComboBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(OracleDatabaseComboBox, FormResources.ErrorResources.GetString("ERROR1031"))
					blnError = True
				End If
				' Host and name are required only when the credentials option is chosen.
				If CredentialsRadio.Checked Then
					If HostTextBox.Text = String.Empty Then
						ValidationErrorProvider.SetError(HostTextBox, FormResources.ErrorResources.GetString("ERROR1032"))
						blnError = True
					End If
					If NameTextBox.Text = String.Empty Then
						ValidationErrorProvider.SetError(NameTextBox, FormResources.ErrorResources.GetString("ERROR1033"))
						blnError = True
					End If
				End If
			Case DataSourceTypeEnum.SQLServer
				If SqlServerComboBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(SqlServerComboBox, FormResources.ErrorResources.GetString("ERROR1030"))
					blnError = True
				End If
				If SqlDatabaseComboBox.Text = String.Empty Then
					ValidationErrorProvider.SetError(SqlDatabaseComboBox, FormResources.ErrorResources.GetString("ERROR1031"))
					blnError = True
				End If
				' The lookup key and file path are required only when the file source option is
				' chosen.
				If FileSourceRadioButton.Checked Then
					If LookupKeyTextBox.Text = String.Empty Then
						ValidationErrorProvider.SetError(LookupKeyTextBox, FormResources.ErrorResources.GetString("ERROR1032"))
						blnError = True
					End If
					If FilePathTextBox.Text = String.Empty Then
						ValidationErrorProvider.SetError(FilePathTextBox, FormResources.ErrorResources.GetString("ERROR1033"))
						blnError = True
					End If
				End If
		End Select

		'--Save the Cross Page Row Error.
		_hasErrors = blnError

		'--Return the result.
		If blnError Then Return False
		Return True
	End Function

	''' <summary>
	''' Runs before the checks below because they read oDataSource.ConnectString and ConnectionType.
	''' Errors from this method go on DataSourceList, not on the field at fault.
	''' </summary>
	Private Function ValidateDataSource() As Boolean

		'--Source Validations.
		SaveDataSource()
		BuildConnectionString()

		'--Validate the source.
		TALBETOR.DataUtils.GetDataSourceInformation(oDataSource)
		' A type that matches no case leaves oDataSource.Valid as it was, and that value is
		' returned.
		Select Case oDataSource.DataSourceType
			Case DataSourceTypeEnum.Access, _
				DataSourceTypeEnum.Access97_2003, _
				DataSourceTypeEnum.ConnectString, _
				DataSourceTypeEnum.Excel, _
				DataSourceTypeEnum.Excel97_2003, _
				DataSourceTypeEnum.Oracle, _
				DataSourceTypeEnum.SQLServer, _
				DataSourceTypeEnum.MySQL, _
				DataSourceTypeEnum.Text

				'--Check some connection string values.
				oDataSource.ValidationMessage = _
							TALBETOR.DataUtils.IsConnectionValid( _
							oDataSource.ConnectString, _
							oDataSource.ConnectionType)

				' An empty validation message means the connection passed. Recent-source history
				' is saved only then, and the ConnectString, SQLServer and MySQL types save no history at
				' all.
				If oDataSource.ValidationMessage = String.Empty Then

					'--Return the variable to True.
					oDataSource.Valid = True

					'--Save the history for the selection.
					Select Case oDataSource.DataSourceType

						Case DataSourceTypeEnum.Access, DataSourceTypeEnum.Access97_2003

							SaveRecentSources()

						Case DataSourceTypeEnum.Excel, _
							DataSourceTypeEnum.Excel97_2003

							SaveRecentSources()

						Case DataSourceTypeEnum.Text

							SaveRecentSources()

						Case DataSourceTypeEnum.Oracle

							SaveOracleDbHistory()

					End Select
				Else

					'--Set Error
					ValidationErrorProvider.SetError(DataSourceList, FormResources.ErrorResources.GetString("ERROR1036") & Environment.NewLine & Environment.NewLine & oDataSource.ValidationMessage)

					' The general message and the detail are joined with a blank line between them
					' on one marker.
					oDataSource.Valid = False

				End If
			' A Freehand source counts as valid with no check.
			Case DataSourceTypeEnum.Freehand
				oDataSource.Valid = True
			' SavedTransform and XML sources are checked only for an existing file at ConnectString,
			' with no connection test.
			Case DataSourceTypeEnum.SavedTransform, DataSourceTypeEnum.XML
				If System.IO.File.Exists(oDataSource.ConnectString) Then
					oDataSource.Valid = True
				Else
					ValidationErrorProvider.SetError(DataSourceList, FormResources.ErrorResources.GetString("ERROR1037"))
					oDataSource.Valid = False
				End If
		End Select

		'--Return the result.
		Return oDataSource.Valid

	End Function

#End Region

#Region "Change Events"

	''' <summary>
	''' Clears this field's marker as soon as it is edited, so the error shows only until the user
	''' acts on it.
	''' </summary>
	Private Sub ConnectionStringTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectionStringTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(ConnectionStringTextBox, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub LoadServersButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestButton.Click

		'--Load the server list.
		LoadSqlServers()

	End Sub

	''' <summary>
	''' Leaving the server box with no listed entry selected empties the database list, so typed
	''' server names give no database choices.
	''' </summary>
	Private Sub SqlServerComboBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlServerComboBox.LostFocus

		'--If nothing selected
		If SqlServerComboBox.SelectedIndex < 0 Then
			SqlDatabaseComboBox.Items.Clear()
		End If

	End Sub

	''' <summary>
	''' Marks both the dirty flag and the item state, unlike most text handlers which only change
	''' the state.
	''' </summary>
	Private Sub SqlServerComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlServerComboBox.SelectedValueChanged

		'--Set the Dirty Error.
		_hasChanges = True

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	''' <summary>
	''' Also clears the DataSourceList marker, where connection test failures are shown, so it goes
	''' away once the user edits.
	''' </summary>
	Private Sub SqlServerComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlServerComboBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(SqlServerComboBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub SqlDatabaseComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

		'--Turn off the error.
		ValidationErrorProvider.SetError(SqlDatabaseComboBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub FilePathTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilePathTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(FilePathTextBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

		'--Set the Dirty Error.
		_hasChanges = True

	End Sub

	Private Sub LookupKeyTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupKeyTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(LookupKeyTextBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

		'--Set the Dirty Error.
		_hasChanges = True

	End Sub

	Private Sub OracleDatabaseComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		'--Turn off the error.
		ValidationErrorProvider.SetError(OracleDatabaseComboBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub NameTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(NameTextBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub HostTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HostTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(HostTextBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub ConnectStringBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConnectStringBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(ConnectStringBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub FileNameBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		'--Turn off the error.
		ValidationErrorProvider.SetError(FileNameBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub DescriptionTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DescriptionTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(DescriptionTextBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	Private Sub AliasTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AliasTextBox.TextChanged

		'--Turn off the error.
		ValidationErrorProvider.SetError(AliasTextBox, Nothing)
		ValidationErrorProvider.SetError(DataSourceList, Nothing)

		'--Write the state.
		ChangeState(ItemStateEnum.Changed)

	End Sub

	''' <summary>
	''' Text sources take a folder, all others a file. An empty result leaves the box and the state
	''' untouched.
	''' </summary>
	Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

		'--Local declarations.
		Dim strFileName As String = ""

		Try
			'--File Dialog event
			If oDataSource.DataSourceType = DataSourceTypeEnum.Text Then
				strFileName = AppGlobal.GetTextFolder(FormResources.MainResources)
				If strFileName <> "" Then
					' The state is marked changed only when the name differs, so picking the same
					' file again is not a change.
					If FileNameBox.Text <> strFileName Then
						FileNameBox.Text = strFileName
						ChangeState(ItemStateEnum.Changed)
					End If
				End If
			Else
				strFileName = AppGlobal.GetDataSourceFilename(oDataSource.DataSourceType, FormResources.MainResources)
				If strFileName <> "" Then
					If FileNameBox.Text <> strFileName Then
						FileNameBox.Text = strFileName
						ChangeState(ItemStateEnum.Changed)

						'--Set the source type from the extension.
						Select Case Path.GetExtension(strFileName).ToUpper()
							Case "", "", ""
								oDataSource.DataSourceType = DataSourceTypeEnum.Access
							Case "", "", ""
								oDataSource.DataSourceType = DataSourceTypeEnum.Access97_2003
							Case ""
								oDataSource.DataSourceType = DataSourceTypeEnum.Excel
							Case ""
								oDataSource.DataSourceType = DataSourceTypeEnum.Excel97_2003
						End Select
					End If
				End If
			End If
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			' The full exception text is kept for later while the dialog shows only the message.
			AppGlobal.LastError = "" & ex.ToString()
			Dim dlgResult As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(""), ex.Message, ""), Application.ProductName & "" & FormResources.ErrorResources.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
		Finally
			' The cursor is reset here on every path, including after the error handler.
			Me.Cursor = Cursors.Default
		End Try

	End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
