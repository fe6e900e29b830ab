Namespace Selvirix
Partial Class ucDataSources
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDataSources))
        Me.IncludeHeaderCheckBox = New System.Windows.Forms.CheckBox
        Me.EnableOptionCheckBox = New System.Windows.Forms.CheckBox
        Me.TitleTextBox = New System.Windows.Forms.TextBox
        Me.DescriptionTextBox2 = New System.Windows.Forms.TextBox
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.ActiveCheckBox = New System.Windows.Forms.CheckBox
        Me.ConnectionStringTextBox = New System.Windows.Forms.TextBox
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer
        Me.CustomNameCheckBox = New System.Windows.Forms.CheckBox
        Me.ConnectionTypeList = New System.Windows.Forms.ListBox
        Me.HintLabel = New System.Windows.Forms.Label
        Me.DataSourceList = New System.Windows.Forms.ListBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.OraclePanel = New System.Windows.Forms.Panel
        Me.CredentialsRadio = New System.Windows.Forms.RadioButton
        Me.FileModeRadio = New System.Windows.Forms.RadioButton
        Me.RadioLabel = New System.Windows.Forms.Label
        Me.OracleDatabaseComboBox = New System.Windows.Forms.ComboBox
        Me.SourceTypeLabel = New System.Windows.Forms.Label
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.HostTextBox = New System.Windows.Forms.TextBox
        Me.PortLabel2 = New System.Windows.Forms.Label
        Me.HostLabel = New System.Windows.Forms.Label
        Me.SuffixLabel = New System.Windows.Forms.Label
        Me.ConnectStringPanel = New System.Windows.Forms.Panel
        Me.ListPanel = New System.Windows.Forms.Panel
        Me.ActionButton = New System.Windows.Forms.Button
        Me.DataSourceListBox = New System.Windows.Forms.ListBox
        Me.HeaderLabel2 = New System.Windows.Forms.Label
        Me.TimeoutLabel = New System.Windows.Forms.Label
        Me.ConnectStringBox = New System.Windows.Forms.TextBox
        Me.PortLabel = New System.Windows.Forms.Label
        Me.DetailPanel = New System.Windows.Forms.Panel
        Me.FileNameBox = New System.Windows.Forms.ComboBox
        Me.SaveButton = New System.Windows.Forms.Button
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.ReadOnlyCheckBox = New System.Windows.Forms.CheckBox
        Me.SecurityPanel = New System.Windows.Forms.Panel
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox
        Me.AliasTextBox = New System.Windows.Forms.TextBox
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.DatabaseLabel = New System.Windows.Forms.Label
        Me.UserLabel = New System.Windows.Forms.Label
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.ConnectionLabel = New System.Windows.Forms.Label
        Me.EditPanel = New System.Windows.Forms.Panel
        Me.DatabaseTextBox2 = New System.Windows.Forms.TextBox
        Me.UserTextBox = New System.Windows.Forms.TextBox
        Me.PromptLabel = New System.Windows.Forms.Label
        Me.SecretLabel = New System.Windows.Forms.Label
        Me.PortTextBox = New System.Windows.Forms.TextBox
        Me.MySqlPortCheckBox = New System.Windows.Forms.CheckBox
        Me.HintLabel2 = New System.Windows.Forms.Label
        Me.KeyTextBox = New System.Windows.Forms.TextBox
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel2 = New System.Windows.Forms.Label
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.FilePanel = New System.Windows.Forms.Panel
        Me.SqlDatabaseComboBox = New System.Windows.Forms.ComboBox
        Me.TestButton = New System.Windows.Forms.Button
        Me.SqlServerComboBox = New System.Windows.Forms.ComboBox
        Me.TableLabel = New System.Windows.Forms.Label
        Me.FileSourceRadioButton = New System.Windows.Forms.RadioButton
        Me.DatabaseSourceRadioButton = New System.Windows.Forms.RadioButton
        Me.FilePathTextBox = New System.Windows.Forms.TextBox
        Me.LookupKeyTextBox = New System.Windows.Forms.TextBox
        Me.QueryLabel = New System.Windows.Forms.Label
        Me.FilePathLabel = New System.Windows.Forms.Label
        Me.SourceLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.KeyLabel = New System.Windows.Forms.Label
        Me.ValidationErrorProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ActionToolStrip = New System.Windows.Forms.ToolStrip
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.OraclePanel.SuspendLayout()
        Me.ConnectStringPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SecurityPanel.SuspendLayout()
        Me.EditPanel.SuspendLayout()
        Me.FilePanel.SuspendLayout()
        CType(Me.ValidationErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IncludeHeaderCheckBox
        '
        Me.IncludeHeaderCheckBox.AutoSize = True
        Me.IncludeHeaderCheckBox.Checked = True
        Me.IncludeHeaderCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeHeaderCheckBox.Enabled = False
        Me.IncludeHeaderCheckBox.Location = New System.Drawing.Point(8, 335)
        Me.IncludeHeaderCheckBox.Name = "cbUseIntegrated"
        Me.IncludeHeaderCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.IncludeHeaderCheckBox.TabIndex = 75
        Me.IncludeHeaderCheckBox.Text = "Integreated"
        Me.IncludeHeaderCheckBox.UseVisualStyleBackColor = True
        '
        'EnableOptionCheckBox
        '
        Me.EnableOptionCheckBox.AutoSize = True
        Me.EnableOptionCheckBox.Location = New System.Drawing.Point(8, 463)
        Me.EnableOptionCheckBox.Name = "cbPublicKeyAware"
        Me.EnableOptionCheckBox.Size = New System.Drawing.Size(101, 17)
        Me.EnableOptionCheckBox.TabIndex = 81
        Me.EnableOptionCheckBox.Text = "public Key Aware"
        Me.EnableOptionCheckBox.UseVisualStyleBackColor = True
        Me.EnableOptionCheckBox.Visible = False
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(8, 437)
        Me.TitleTextBox.Name = "tbInitialCatalog"
        Me.TitleTextBox.Size = New System.Drawing.Size(130, 20)
        Me.TitleTextBox.TabIndex = 80
        Me.TitleTextBox.UseSystemPasswordChar = True
        Me.TitleTextBox.Visible = False
        Me.TitleTextBox.WordWrap = False
        '
        'DescriptionTextBox2
        '
        Me.DescriptionTextBox2.Location = New System.Drawing.Point(8, 388)
        Me.DescriptionTextBox2.Name = "tbPersistSecurityInfo"
        Me.DescriptionTextBox2.Size = New System.Drawing.Size(130, 20)
        Me.DescriptionTextBox2.TabIndex = 78
        Me.DescriptionTextBox2.UseSystemPasswordChar = True
        Me.DescriptionTextBox2.Visible = False
        Me.DescriptionTextBox2.WordWrap = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(5, 421)
        Me.TitleLabel.Name = "Label11"
        Me.TitleLabel.Size = New System.Drawing.Size(90, 13)
        Me.TitleLabel.TabIndex = 79
        Me.TitleLabel.Text = "Initial connection"
        Me.TitleLabel.Visible = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(5, 372)
        Me.DescriptionLabel.Name = "Label8"
        Me.DescriptionLabel.Size = New System.Drawing.Size(80, 13)
        Me.DescriptionLabel.TabIndex = 77
        Me.DescriptionLabel.Text = "Persist securety"
        Me.DescriptionLabel.Visible = False
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.Location = New System.Drawing.Point(8, 362)
        Me.ActiveCheckBox.Name = "cbAsynchProcessing"
        Me.ActiveCheckBox.Size = New System.Drawing.Size(108, 17)
        Me.ActiveCheckBox.TabIndex = 76
        Me.ActiveCheckBox.Text = "Asynch processing"
        Me.ActiveCheckBox.UseVisualStyleBackColor = True
        Me.ActiveCheckBox.Visible = False
        '
        'ConnectionStringTextBox
        '
        Me.ConnectionStringTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectionStringTextBox.Location = New System.Drawing.Point(8, 29)
        Me.ConnectionStringTextBox.Name = "tbServerName"
        Me.ConnectionStringTextBox.Size = New System.Drawing.Size(143, 20)
        Me.ConnectionStringTextBox.TabIndex = 2
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitContainer.Location = New System.Drawing.Point(0, 25)
        Me.MainSplitContainer.Name = "spltcntrOuter"
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.AutoScroll = True
        Me.MainSplitContainer.Panel1.Controls.Add(Me.CustomNameCheckBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ConnectionTypeList)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.HintLabel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ConnectionStringTextBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.IncludeHeaderCheckBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ActiveCheckBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.DescriptionLabel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.DescriptionTextBox2)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.TitleLabel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.TitleTextBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.EnableOptionCheckBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.DataSourceList)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.StatusLabel)
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.OraclePanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.ConnectStringPanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.DetailPanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.EditPanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.FilePanel)
        Me.MainSplitContainer.Size = New System.Drawing.Size(692, 492)
        Me.MainSplitContainer.SplitterDistance = 168
        Me.MainSplitContainer.TabIndex = 82
        '
        'CustomNameCheckBox
        '
        Me.CustomNameCheckBox.AutoSize = True
        Me.CustomNameCheckBox.Checked = True
        Me.CustomNameCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CustomNameCheckBox.Location = New System.Drawing.Point(8, 8)
        Me.CustomNameCheckBox.Name = "cbListAll"
        Me.CustomNameCheckBox.Size = New System.Drawing.Size(91, 17)
        Me.CustomNameCheckBox.TabIndex = 1
        Me.CustomNameCheckBox.Text = "List All Servers"
        Me.CustomNameCheckBox.UseVisualStyleBackColor = True
        '
        'ConnectionTypeList
        '
        Me.ConnectionTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectionTypeList.FormattingEnabled = True
        Me.ConnectionTypeList.Location = New System.Drawing.Point(8, 221)
        Me.ConnectionTypeList.Name = "lbVwDatabases"
        Me.ConnectionTypeList.Size = New System.Drawing.Size(143, 56)
        Me.ConnectionTypeList.TabIndex = 6
        '
        'HintLabel
        '
        Me.HintLabel.Location = New System.Drawing.Point(7, 205)
        Me.HintLabel.Name = "Label5"
        Me.HintLabel.Size = New System.Drawing.Size(125, 13)
        Me.HintLabel.TabIndex = 5
        Me.HintLabel.Text = "Database Name:"
        '
        'DataSourceList
        '
        Me.DataSourceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataSourceList.FormattingEnabled = True
        Me.DataSourceList.Location = New System.Drawing.Point(8, 76)
        Me.DataSourceList.Name = "lbVwServers"
        Me.DataSourceList.Size = New System.Drawing.Size(143, 121)
        Me.DataSourceList.TabIndex = 4
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(7, 60)
        Me.StatusLabel.Name = "Label4"
        Me.StatusLabel.Size = New System.Drawing.Size(125, 13)
        Me.StatusLabel.TabIndex = 3
        Me.StatusLabel.Text = "Server Name:"
        '
        'OraclePanel
        '
        Me.OraclePanel.AutoScroll = True
        Me.OraclePanel.Controls.Add(Me.CredentialsRadio)
        Me.OraclePanel.Controls.Add(Me.FileModeRadio)
        Me.OraclePanel.Controls.Add(Me.RadioLabel)
        Me.OraclePanel.Controls.Add(Me.OracleDatabaseComboBox)
        Me.OraclePanel.Controls.Add(Me.SourceTypeLabel)
        Me.OraclePanel.Controls.Add(Me.NameTextBox)
        Me.OraclePanel.Controls.Add(Me.HostTextBox)
        Me.OraclePanel.Controls.Add(Me.PortLabel2)
        Me.OraclePanel.Controls.Add(Me.HostLabel)
        Me.OraclePanel.Controls.Add(Me.SuffixLabel)
        Me.OraclePanel.Location = New System.Drawing.Point(0, 0)
        Me.OraclePanel.Name = "Panel1"
        Me.OraclePanel.Size = New System.Drawing.Size(325, 239)
        Me.OraclePanel.TabIndex = 33
        '
        'CredentialsRadio
        '
        Me.CredentialsRadio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CredentialsRadio.Checked = True
        Me.CredentialsRadio.Location = New System.Drawing.Point(8, 117)
        Me.CredentialsRadio.Name = "RadioButton2"
        Me.CredentialsRadio.Size = New System.Drawing.Size(295, 24)
        Me.CredentialsRadio.TabIndex = 39
        Me.CredentialsRadio.TabStop = True
        Me.CredentialsRadio.Text = "Enter Password"
        '
        'FileModeRadio
        '
        Me.FileModeRadio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileModeRadio.Location = New System.Drawing.Point(8, 85)
        Me.FileModeRadio.Name = "RadioButton1"
        Me.FileModeRadio.Size = New System.Drawing.Size(295, 24)
        Me.FileModeRadio.TabIndex = 38
        Me.FileModeRadio.Text = "Use Windows NT Integrated Security"
        '
        'RadioLabel
        '
        Me.RadioLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioLabel.Location = New System.Drawing.Point(5, 61)
        Me.RadioLabel.Name = "Label25"
        Me.RadioLabel.Size = New System.Drawing.Size(295, 16)
        Me.RadioLabel.TabIndex = 37
        Me.RadioLabel.Text = "Database Source Names (DSN)"
        '
        'OracleDatabaseComboBox
        '
        Me.OracleDatabaseComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OracleDatabaseComboBox.Location = New System.Drawing.Point(135, 29)
        Me.OracleDatabaseComboBox.Name = "cmbFile"
        Me.OracleDatabaseComboBox.Size = New System.Drawing.Size(157, 21)
        Me.OracleDatabaseComboBox.TabIndex = 36
        '
        'SourceTypeLabel
        '
        Me.SourceTypeLabel.Location = New System.Drawing.Point(5, 29)
        Me.SourceTypeLabel.Name = "Label24"
        Me.SourceTypeLabel.Size = New System.Drawing.Size(130, 16)
        Me.SourceTypeLabel.TabIndex = 35
        Me.SourceTypeLabel.Text = "ODBC File Name:"
        '
        'NameTextBox
        '
        Me.NameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameTextBox.Location = New System.Drawing.Point(135, 178)
        Me.NameTextBox.Name = "tbPassword"
        Me.NameTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NameTextBox.Size = New System.Drawing.Size(157, 20)
        Me.NameTextBox.TabIndex = 46
        '
        'HostTextBox
        '
        Me.HostTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HostTextBox.Location = New System.Drawing.Point(135, 146)
        Me.HostTextBox.Name = "tbUserID"
        Me.HostTextBox.Size = New System.Drawing.Size(157, 20)
        Me.HostTextBox.TabIndex = 42
        '
        'PortLabel2
        '
        Me.PortLabel2.Location = New System.Drawing.Point(30, 181)
        Me.PortLabel2.Name = "Label9"
        Me.PortLabel2.Size = New System.Drawing.Size(130, 16)
        Me.PortLabel2.TabIndex = 44
        Me.PortLabel2.Text = "Password:"
        '
        'HostLabel
        '
        Me.HostLabel.Location = New System.Drawing.Point(30, 149)
        Me.HostLabel.Name = "Label6"
        Me.HostLabel.Size = New System.Drawing.Size(130, 16)
        Me.HostLabel.TabIndex = 40
        Me.HostLabel.Text = "UserID:"
        '
        'SuffixLabel
        '
        Me.SuffixLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SuffixLabel.Location = New System.Drawing.Point(5, 5)
        Me.SuffixLabel.Name = "Label2"
        Me.SuffixLabel.Size = New System.Drawing.Size(295, 16)
        Me.SuffixLabel.TabIndex = 34
        Me.SuffixLabel.Text = "Microsoft Administrator OR General SQL Server Connection"
        '
        'ConnectStringPanel
        '
        Me.ConnectStringPanel.Controls.Add(Me.ListPanel)
        Me.ConnectStringPanel.Controls.Add(Me.TimeoutLabel)
        Me.ConnectStringPanel.Controls.Add(Me.ConnectStringBox)
        Me.ConnectStringPanel.Controls.Add(Me.PortLabel)
        Me.ConnectStringPanel.Location = New System.Drawing.Point(0, 0)
        Me.ConnectStringPanel.Name = "pnlSQL"
        Me.ConnectStringPanel.Size = New System.Drawing.Size(350, 398)
        Me.ConnectStringPanel.TabIndex = 28
        '
        'ListPanel
        '
        Me.ListPanel.Controls.Add(Me.ActionButton)
        Me.ListPanel.Controls.Add(Me.DataSourceListBox)
        Me.ListPanel.Controls.Add(Me.HeaderLabel2)
        Me.ListPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListPanel.Location = New System.Drawing.Point(0, 272)
        Me.ListPanel.Name = "pnlFile"
        Me.ListPanel.Size = New System.Drawing.Size(350, 126)
        Me.ListPanel.TabIndex = 33
        '
        'ActionButton
        '
        Me.ValidationErrorProvider.SetIconAlignment(Me.ActionButton, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.ActionButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ActionButton.Location = New System.Drawing.Point(78, 7)
        Me.ActionButton.Name = "ActionButton"
        Me.ActionButton.Size = New System.Drawing.Size(114, 24)
        Me.ActionButton.TabIndex = 35
        Me.ActionButton.Text = "Refresh"
        Me.ActionButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'DataSourceListBox
        '
        Me.DataSourceListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataSourceListBox.FormattingEnabled = True
        Me.DataSourceListBox.Location = New System.Drawing.Point(5, 40)
        Me.DataSourceListBox.Name = "DataSourceListBox"
        Me.DataSourceListBox.Size = New System.Drawing.Size(320, 82)
        Me.DataSourceListBox.TabIndex = 36
        '
        'HeaderLabel2
        '
        Me.HeaderLabel2.AutoSize = True
        Me.HeaderLabel2.Location = New System.Drawing.Point(5, 11)
        Me.HeaderLabel2.Name = "HeaderLabel2"
        Me.HeaderLabel2.Size = New System.Drawing.Size(56, 13)
        Me.HeaderLabel2.TabIndex = 34
        Me.HeaderLabel2.Text = "Sources:"
        '
        'TimeoutLabel
        '
        Me.TimeoutLabel.Location = New System.Drawing.Point(5, 32)
        Me.TimeoutLabel.Name = "TimeoutLabel"
        Me.TimeoutLabel.Size = New System.Drawing.Size(340, 16)
        Me.TimeoutLabel.TabIndex = 31
        Me.TimeoutLabel.Text = "Enter the connection string:"
        '
        'ConnectStringBox
        '
        Me.ConnectStringBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectStringBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectStringBox.Location = New System.Drawing.Point(5, 53)
        Me.ConnectStringBox.Multiline = True
        Me.ConnectStringBox.Name = "ConnectStringBox"
        Me.ConnectStringBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ConnectStringBox.Size = New System.Drawing.Size(320, 213)
        Me.ConnectStringBox.TabIndex = 32
        '
        'PortLabel
        '
        Me.PortLabel.Location = New System.Drawing.Point(5, 6)
        Me.PortLabel.Name = "PortLabel"
        Me.PortLabel.Size = New System.Drawing.Size(340, 16)
        Me.PortLabel.TabIndex = 29
        Me.PortLabel.Text = "Connection String"
        '
        'DetailPanel
        '
        Me.DetailPanel.AutoScroll = True
        Me.DetailPanel.Controls.Add(Me.FileNameBox)
        Me.DetailPanel.Controls.Add(Me.SaveButton)
        Me.DetailPanel.Controls.Add(Me.ContentPanel)
        Me.DetailPanel.Controls.Add(Me.SecurityPanel)
        Me.DetailPanel.Controls.Add(Me.HeaderLabel)
        Me.DetailPanel.Controls.Add(Me.ConnectionLabel)
        Me.DetailPanel.Location = New System.Drawing.Point(0, 0)
        Me.DetailPanel.Name = "GroupBox1"
        Me.DetailPanel.Size = New System.Drawing.Size(350, 176)
        Me.DetailPanel.TabIndex = 18
        '
        'FileNameBox
        '
        Me.FileNameBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileNameBox.DropDownWidth = 216
        Me.FileNameBox.FormattingEnabled = True
        Me.FileNameBox.Location = New System.Drawing.Point(5, 53)
        Me.FileNameBox.Name = "cmbProvider"
        Me.FileNameBox.Size = New System.Drawing.Size(216, 21)
        Me.FileNameBox.TabIndex = 21
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(235, 52)
        Me.SaveButton.Name = "btnBrowse"
        Me.SaveButton.Size = New System.Drawing.Size(90, 21)
        Me.SaveButton.TabIndex = 22
        Me.SaveButton.Text = "Browse..."
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.ReadOnlyCheckBox)
        Me.ContentPanel.Location = New System.Drawing.Point(5, 79)
        Me.ContentPanel.Name = "Panel6"
        Me.ContentPanel.Size = New System.Drawing.Size(216, 33)
        Me.ContentPanel.TabIndex = 51
        '
        'ReadOnlyCheckBox
        '
        Me.ReadOnlyCheckBox.AutoSize = True
        Me.ReadOnlyCheckBox.Location = New System.Drawing.Point(0, 8)
        Me.ReadOnlyCheckBox.Name = "RadioButton4"
        Me.ReadOnlyCheckBox.Size = New System.Drawing.Size(119, 17)
        Me.ReadOnlyCheckBox.TabIndex = 0
        Me.ReadOnlyCheckBox.Text = "Use Windows Login"
        Me.ReadOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'SecurityPanel
        '
        Me.SecurityPanel.Controls.Add(Me.DescriptionTextBox)
        Me.SecurityPanel.Controls.Add(Me.AliasTextBox)
        Me.SecurityPanel.Controls.Add(Me.PasswordLabel)
        Me.SecurityPanel.Controls.Add(Me.DatabaseLabel)
        Me.SecurityPanel.Controls.Add(Me.UserLabel)
        Me.SecurityPanel.Location = New System.Drawing.Point(5, 79)
        Me.SecurityPanel.Name = "pnlDataProviderSettings"
        Me.SecurityPanel.Size = New System.Drawing.Size(345, 88)
        Me.SecurityPanel.TabIndex = 23
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionTextBox.Location = New System.Drawing.Point(130, 64)
        Me.DescriptionTextBox.Name = "tbExtendedProperty"
        Me.DescriptionTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DescriptionTextBox.Size = New System.Drawing.Size(190, 20)
        Me.DescriptionTextBox.TabIndex = 28
        '
        'AliasTextBox
        '
        Me.AliasTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliasTextBox.Location = New System.Drawing.Point(130, 29)
        Me.AliasTextBox.Name = "TextBox2"
        Me.AliasTextBox.Size = New System.Drawing.Size(190, 20)
        Me.AliasTextBox.TabIndex = 26
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Location = New System.Drawing.Point(0, 64)
        Me.PasswordLabel.Name = "Label20"
        Me.PasswordLabel.Size = New System.Drawing.Size(130, 16)
        Me.PasswordLabel.TabIndex = 27
        Me.PasswordLabel.Text = "Password:"
        '
        'DatabaseLabel
        '
        Me.DatabaseLabel.Location = New System.Drawing.Point(0, 32)
        Me.DatabaseLabel.Name = "Label12"
        Me.DatabaseLabel.Size = New System.Drawing.Size(130, 16)
        Me.DatabaseLabel.TabIndex = 25
        Me.DatabaseLabel.Text = "UserID:"
        '
        'UserLabel
        '
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Location = New System.Drawing.Point(0, 8)
        Me.UserLabel.Name = "Label21"
        Me.UserLabel.Size = New System.Drawing.Size(130, 13)
        Me.UserLabel.TabIndex = 24
        Me.UserLabel.Text = "Connection timeout:"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Location = New System.Drawing.Point(5, 34)
        Me.HeaderLabel.Name = "Label23"
        Me.HeaderLabel.Size = New System.Drawing.Size(340, 16)
        Me.HeaderLabel.TabIndex = 20
        Me.HeaderLabel.Text = "Data Provider"
        '
        'ConnectionLabel
        '
        Me.ConnectionLabel.Location = New System.Drawing.Point(5, 8)
        Me.ConnectionLabel.Name = "Label22"
        Me.ConnectionLabel.Size = New System.Drawing.Size(340, 16)
        Me.ConnectionLabel.TabIndex = 19
        Me.ConnectionLabel.Text = "Custom connection string"
        '
        'EditPanel
        '
        Me.EditPanel.AutoScroll = True
        Me.EditPanel.Controls.Add(Me.DatabaseTextBox2)
        Me.EditPanel.Controls.Add(Me.UserTextBox)
        Me.EditPanel.Controls.Add(Me.PromptLabel)
        Me.EditPanel.Controls.Add(Me.SecretLabel)
        Me.EditPanel.Controls.Add(Me.PortTextBox)
        Me.EditPanel.Controls.Add(Me.MySqlPortCheckBox)
        Me.EditPanel.Controls.Add(Me.HintLabel2)
        Me.EditPanel.Controls.Add(Me.KeyTextBox)
        Me.EditPanel.Controls.Add(Me.DatabaseTextBox)
        Me.EditPanel.Controls.Add(Me.CaptionLabel)
        Me.EditPanel.Controls.Add(Me.DescriptionLabel2)
        Me.EditPanel.Controls.Add(Me.InfoLabel)
        Me.EditPanel.Location = New System.Drawing.Point(0, 0)
        Me.EditPanel.Name = "pnlOleDb"
        Me.EditPanel.Size = New System.Drawing.Size(349, 218)
        Me.EditPanel.TabIndex = 51
        '
        'DatabaseTextBox2
        '
        Me.DatabaseTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseTextBox2.Location = New System.Drawing.Point(135, 61)
        Me.DatabaseTextBox2.Name = "tbOleDbValue"
        Me.DatabaseTextBox2.Size = New System.Drawing.Size(190, 20)
        Me.DatabaseTextBox2.TabIndex = 725
        '
        'UserTextBox
        '
        Me.UserTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserTextBox.Location = New System.Drawing.Point(135, 29)
        Me.UserTextBox.Name = "tbOleDbProperty"
        Me.UserTextBox.Size = New System.Drawing.Size(190, 20)
        Me.UserTextBox.TabIndex = 715
        '
        'PromptLabel
        '
        Me.PromptLabel.Location = New System.Drawing.Point(5, 29)
        Me.PromptLabel.Name = "Label19"
        Me.PromptLabel.Size = New System.Drawing.Size(130, 16)
        Me.PromptLabel.TabIndex = 710
        Me.PromptLabel.Text = "Property:"
        '
        'SecretLabel
        '
        Me.SecretLabel.Location = New System.Drawing.Point(132, 179)
        Me.SecretLabel.Name = "Label18"
        Me.SecretLabel.Size = New System.Drawing.Size(130, 16)
        Me.SecretLabel.TabIndex = 760
        Me.SecretLabel.Text = "Password:"
        Me.SecretLabel.Visible = False
        '
        'PortTextBox
        '
        Me.PortTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PortTextBox.Location = New System.Drawing.Point(135, 157)
        Me.PortTextBox.Name = "PortTextBox"
        Me.PortTextBox.Size = New System.Drawing.Size(190, 20)
        Me.PortTextBox.TabIndex = 755
        Me.PortTextBox.Visible = False
        '
        'MySqlPortCheckBox
        '
        Me.MySqlPortCheckBox.AutoSize = True
        Me.MySqlPortCheckBox.Location = New System.Drawing.Point(8, 157)
        Me.MySqlPortCheckBox.Name = "CheckBox11"
        Me.MySqlPortCheckBox.Size = New System.Drawing.Size(45, 17)
        Me.MySqlPortCheckBox.TabIndex = 750
        Me.MySqlPortCheckBox.Text = "File:"
        Me.MySqlPortCheckBox.UseVisualStyleBackColor = True
        '
        'HintLabel2
        '
        Me.HintLabel2.Location = New System.Drawing.Point(5, 61)
        Me.HintLabel2.Name = "Label7"
        Me.HintLabel2.Size = New System.Drawing.Size(130, 16)
        Me.HintLabel2.TabIndex = 720
        Me.HintLabel2.Text = "ODBC File Name:"
        '
        'KeyTextBox
        '
        Me.KeyTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeyTextBox.Location = New System.Drawing.Point(135, 125)
        Me.KeyTextBox.Name = "tbConnTimeOut"
        Me.KeyTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.KeyTextBox.Size = New System.Drawing.Size(190, 20)
        Me.KeyTextBox.TabIndex = 745
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseTextBox.Location = New System.Drawing.Point(135, 93)
        Me.DatabaseTextBox.Name = "tbODBCValue"
        Me.DatabaseTextBox.Size = New System.Drawing.Size(190, 20)
        Me.DatabaseTextBox.TabIndex = 735
        '
        'CaptionLabel
        '
        Me.CaptionLabel.Location = New System.Drawing.Point(5, 125)
        Me.CaptionLabel.Name = "Label16"
        Me.CaptionLabel.Size = New System.Drawing.Size(130, 16)
        Me.CaptionLabel.TabIndex = 740
        Me.CaptionLabel.Text = "Password:"
        '
        'DescriptionLabel2
        '
        Me.DescriptionLabel2.Location = New System.Drawing.Point(5, 93)
        Me.DescriptionLabel2.Name = "Label10"
        Me.DescriptionLabel2.Size = New System.Drawing.Size(130, 16)
        Me.DescriptionLabel2.TabIndex = 730
        Me.DescriptionLabel2.Text = "UserID:"
        '
        'InfoLabel
        '
        Me.InfoLabel.Location = New System.Drawing.Point(5, 5)
        Me.InfoLabel.Name = "Label3"
        Me.InfoLabel.Size = New System.Drawing.Size(298, 16)
        Me.InfoLabel.TabIndex = 34
        Me.InfoLabel.Text = "OLE DB Providers ("")"
        '
        'FilePanel
        '
        Me.FilePanel.AutoScroll = True
        Me.FilePanel.Controls.Add(Me.SqlDatabaseComboBox)
        Me.FilePanel.Controls.Add(Me.TestButton)
        Me.FilePanel.Controls.Add(Me.SqlServerComboBox)
        Me.FilePanel.Controls.Add(Me.TableLabel)
        Me.FilePanel.Controls.Add(Me.FileSourceRadioButton)
        Me.FilePanel.Controls.Add(Me.DatabaseSourceRadioButton)
        Me.FilePanel.Controls.Add(Me.FilePathTextBox)
        Me.FilePanel.Controls.Add(Me.LookupKeyTextBox)
        Me.FilePanel.Controls.Add(Me.QueryLabel)
        Me.FilePanel.Controls.Add(Me.FilePathLabel)
        Me.FilePanel.Controls.Add(Me.SourceLabel)
        Me.FilePanel.Controls.Add(Me.NameLabel)
        Me.FilePanel.Controls.Add(Me.KeyLabel)
        Me.FilePanel.Location = New System.Drawing.Point(0, 0)
        Me.FilePanel.Name = "Panel3"
        Me.FilePanel.Size = New System.Drawing.Size(350, 292)
        Me.FilePanel.TabIndex = 50
        '
        'SqlDatabaseComboBox
        '
        Me.SqlDatabaseComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SqlDatabaseComboBox.Location = New System.Drawing.Point(8, 245)
        Me.SqlDatabaseComboBox.Name = "cmbSchema"
        Me.SqlDatabaseComboBox.Size = New System.Drawing.Size(317, 21)
        Me.SqlDatabaseComboBox.Sorted = True
        Me.SqlDatabaseComboBox.TabIndex = 63
        '
        'TestButton
        '
        Me.TestButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TestButton.Image = CType(resources.GetObject("btnGetSchema.Image"), System.Drawing.Image)
        Me.TestButton.Location = New System.Drawing.Point(303, 32)
        Me.TestButton.Name = "btnGetSchema"
        Me.TestButton.Size = New System.Drawing.Size(22, 22)
        Me.TestButton.TabIndex = 54
        Me.TestButton.UseVisualStyleBackColor = True
        '
        'SqlServerComboBox
        '
        Me.SqlServerComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SqlServerComboBox.Location = New System.Drawing.Point(110, 33)
        Me.SqlServerComboBox.Name = "cmbDatabase"
        Me.SqlServerComboBox.Size = New System.Drawing.Size(179, 21)
        Me.SqlServerComboBox.Sorted = True
        Me.SqlServerComboBox.TabIndex = 53
        '
        'TableLabel
        '
        Me.TableLabel.Location = New System.Drawing.Point(5, 221)
        Me.TableLabel.Name = "Label15"
        Me.TableLabel.Size = New System.Drawing.Size(340, 16)
        Me.TableLabel.TabIndex = 62
        Me.TableLabel.Text = "Select which Database to Schematize:"
        '
        'FileSourceRadioButton
        '
        Me.FileSourceRadioButton.Checked = True
        Me.FileSourceRadioButton.Location = New System.Drawing.Point(15, 125)
        Me.FileSourceRadioButton.Name = "rbFile"
        Me.FileSourceRadioButton.Size = New System.Drawing.Size(330, 24)
        Me.FileSourceRadioButton.TabIndex = 57
        Me.FileSourceRadioButton.TabStop = True
        Me.FileSourceRadioButton.Text = "Enter Password"
        '
        'DatabaseSourceRadioButton
        '
        Me.DatabaseSourceRadioButton.Location = New System.Drawing.Point(15, 93)
        Me.DatabaseSourceRadioButton.Name = "rbSql"
        Me.DatabaseSourceRadioButton.Size = New System.Drawing.Size(330, 24)
        Me.DatabaseSourceRadioButton.TabIndex = 56
        Me.DatabaseSourceRadioButton.Text = "Use Windows NT Integrated Security"
        '
        'FilePathTextBox
        '
        Me.FilePathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilePathTextBox.Location = New System.Drawing.Point(150, 189)
        Me.FilePathTextBox.Name = "tbNamedConnection"
        Me.FilePathTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.FilePathTextBox.Size = New System.Drawing.Size(175, 20)
        Me.FilePathTextBox.TabIndex = 61
        '
        'LookupKeyTextBox
        '
        Me.LookupKeyTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookupKeyTextBox.Location = New System.Drawing.Point(150, 154)
        Me.LookupKeyTextBox.Name = "Label17"
        Me.LookupKeyTextBox.Size = New System.Drawing.Size(175, 20)
        Me.LookupKeyTextBox.TabIndex = 59
        '
        'QueryLabel
        '
        Me.QueryLabel.Location = New System.Drawing.Point(30, 189)
        Me.QueryLabel.Name = "Label1"
        Me.QueryLabel.Size = New System.Drawing.Size(120, 16)
        Me.QueryLabel.TabIndex = 60
        Me.QueryLabel.Text = "Password:"
        '
        'FilePathLabel
        '
        Me.FilePathLabel.Location = New System.Drawing.Point(30, 157)
        Me.FilePathLabel.Name = "FilePathLabel"
        Me.FilePathLabel.Size = New System.Drawing.Size(120, 16)
        Me.FilePathLabel.TabIndex = 58
        Me.FilePathLabel.Text = "UserID:"
        '
        'SourceLabel
        '
        Me.SourceLabel.Location = New System.Drawing.Point(5, 69)
        Me.SourceLabel.Name = "SourceLabel"
        Me.SourceLabel.Size = New System.Drawing.Size(340, 16)
        Me.SourceLabel.TabIndex = 55
        Me.SourceLabel.Text = "Connect using:"
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(5, 36)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(110, 21)
        Me.NameLabel.TabIndex = 52
        Me.NameLabel.Text = "Server:"
        '
        'KeyLabel
        '
        Me.KeyLabel.Location = New System.Drawing.Point(5, 9)
        Me.KeyLabel.Name = "KeyLabel"
        Me.KeyLabel.Size = New System.Drawing.Size(340, 16)
        Me.KeyLabel.TabIndex = 51
        Me.KeyLabel.Text = "Database Connection"
        '
        'ValidationErrorProvider
        '
        Me.ValidationErrorProvider.ContainerControl = Me
        '
        'ActionToolStrip
        '
        Me.ActionToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ActionToolStrip.Name = "ToolStrip"
        Me.ActionToolStrip.Size = New System.Drawing.Size(692, 25)
        Me.ActionToolStrip.TabIndex = 6
        Me.ActionToolStrip.Text = "ToolStrip1"
        '
        'ucDataSources
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.ActionToolStrip)
        Me.Name = "ucDataSources"
        Me.Size = New System.Drawing.Size(692, 517)
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel1.PerformLayout()
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitContainer.ResumeLayout(False)
        Me.OraclePanel.ResumeLayout(False)
        Me.OraclePanel.PerformLayout()
        Me.ConnectStringPanel.ResumeLayout(False)
        Me.ConnectStringPanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.ListPanel.PerformLayout()
        Me.DetailPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.SecurityPanel.ResumeLayout(False)
        Me.SecurityPanel.PerformLayout()
        Me.EditPanel.ResumeLayout(False)
        Me.EditPanel.PerformLayout()
        Me.FilePanel.ResumeLayout(False)
        Me.FilePanel.PerformLayout()
        CType(Me.ValidationErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
