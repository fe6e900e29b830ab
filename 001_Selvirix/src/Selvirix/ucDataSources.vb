Imports TALBETOR

Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucDataSources
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents _showPasswordCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _sourcePasswordConfirmTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _sourcePasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _confirmPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _enterPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _passwordProtectCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _dataSourceTypeLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceFilePanel As System.Windows.Forms.Panel
    Friend WithEvents _sourceFileBrowseButton As System.Windows.Forms.Button
    Friend WithEvents _sourceFileLogonPanel As System.Windows.Forms.Panel
    Friend WithEvents _sourceFilePwdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _sourceFileUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _sourceFilePasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceFileUsernameLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceFileEnterInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceFilenameLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceFileHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceCustomPanel As System.Windows.Forms.Panel
    Friend WithEvents _connectionStringLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceCustomConnectionStringTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _customSpecifyConnectionLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceSqlPanel As System.Windows.Forms.Panel
    Friend WithEvents _sqlServerRefreshButton As System.Windows.Forms.Button
    Friend WithEvents _sourceSqlServerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _sqlServerEnterDatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceSqlLogonUserPwdRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _sourceSqlLogonNtRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _sourceSqlPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _sourceSqlUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _sqlServerPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _sqlServerUserLabel As System.Windows.Forms.Label
    Friend WithEvents _sqlEnterInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _sqlSelectServerLabel As System.Windows.Forms.Label
    Friend WithEvents _sqlHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceOraclePanel As System.Windows.Forms.Panel
    Friend WithEvents _oracleDatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents _oraclePasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _oracleUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _oraclePasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _oracleUsernameLabel As System.Windows.Forms.Label
    Friend WithEvents _oracleHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _displayNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _readOnlyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _sourceSqlDatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _oracleDatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _sourceFilenameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _dataSourceToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents _dataSourceTypesListBox As System.Windows.Forms.ListBox
    Friend WithEvents _splitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents _fileOptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents _fileHeaderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _dataProvidersListBox As System.Windows.Forms.ListBox
    Friend WithEvents _dataProviderLabel As System.Windows.Forms.Label
    Friend WithEvents _displayNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _connectionTemplatesPanel As System.Windows.Forms.Panel
    Friend WithEvents _pasteTemplateButton As System.Windows.Forms.Button
    Friend WithEvents _connectionTemplatesListBox As System.Windows.Forms.ListBox
    Friend WithEvents _templatesLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceMySqlPanel As System.Windows.Forms.Panel
    Friend WithEvents _mySqlDatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents _mySqlPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _mySqlUsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _mySqlPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents _mySqlUsernameLabel As System.Windows.Forms.Label
    Friend WithEvents _mySqlHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _mySqlPortInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _mySqlPortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _mySqlPortCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _mySqlDatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _mySqlServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _mySqlServerLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceOracleLogonUserPwdRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _sourceOracleLogonSecureRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _oracleEnterInfoLabel As System.Windows.Forms.Label

#Region "Public fields"
    Public FormResources As CFormResources
    ''' <summary>
    ''' Created with the control, so it is never Nothing unless it is later reassigned.
    ''' </summary>
    Public oDataSource As New CDataSource
    ''' <summary>
    ''' Each oLastSource field keeps the last settings for one source kind and is Nothing until
    ''' assigned.
    ''' </summary>
    Public oLastSourceAccess As CDataSourceFile
    Public oLastSourceAccess97 As CDataSourceFile
    Public oLastSourceCustom As CDataSourceCustom
    Public oLastSourceExcel As CDataSourceFile
    Public oLastSourceExcel97 As CDataSourceFile
    Public oLastSourceOracle As CDataSourceOracle
    Public oLastSourceSavedTransform As CDataSourceFile
    Public oLastSourceSQL As CDataSourceSQL
    Public oLastSourceText As CDataSourceFile
    Public oLastSourceXML As CDataSourceFile
#End Region

#Region "Events"
    Public Event ConnectDataSource As ConnectDataSourceEventHandler
    Public Event StateChanged As StateChangedEventHandler
#End Region

#Region "Private fields"
    ''' <summary>
    ''' Holds -1 until a source type is assigned, so the starting value matches no choice made on
    ''' the panel.
    ''' </summary>
    Private _dataSourceType As DataSourceTypeEnum = -1
    ''' <summary>
    ''' A new panel counts as invalid until it is validated, so callers must not treat the default
    ''' as passing.
    ''' </summary>
    Private _hasErrors As Boolean = True
    Private _isLoading As Boolean = False
    ''' <summary>
    ''' Starts True so a brand-new item counts as changed and unsaved.
    ''' </summary>
    Private _hasChanges As Boolean = True
    ''' <summary>
    ''' Unknown lasts only until the constructor calls ChangeState, so no finished instance is seen
    ''' in this state.
    ''' </summary>
    Private _currentState As ItemStateEnum = ItemStateEnum.Unknown
    ''' <summary>
    ''' Starts at the enum's zero value.
    ''' </summary>
    Private _dataSourceMode As DataSourceModeEnum = 0
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Builds its own CFormResources, which is not shared with any other form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        FormResources = New CFormResources
        ' Runs after InitializeComponent and the FormResources assignment, so both are in place
        ' when the state changes.
        ChangeState(ItemStateEnum.New)
    End Sub

    ''' <summary>
    ''' ByRef would let this constructor reassign the caller's variable, but it only reads it. The
    ''' panel and the caller share one CFormResources object.
    ''' </summary>
    Public Sub New(ByRef oFormResources As CFormResources)
        InitializeComponent()
        FormResources = oFormResources
        ' Keep this call after the assignment so the state change sees the supplied resources.
        ChangeState(ItemStateEnum.New)
    End Sub
#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base class is always disposed, even if disposing the components
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and other managed objects
            ' must not be touched.
            If disposing Then
                ' The container may never have been created, so it is checked before disposal.
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
