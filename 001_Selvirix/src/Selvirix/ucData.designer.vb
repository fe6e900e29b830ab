Namespace Selvirix
Partial Class ucData
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucData))
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.PanelData = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpressionToolStrip = New System.Windows.Forms.ToolStrip()
        Me.Label_dtDictionaryDefinition = New System.Windows.Forms.Label()
        Me.StatusTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label_dtDictionaryDataType = New System.Windows.Forms.Label()
        Me.ExpressionNameTextBox = New System.Windows.Forms.TextBox()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.Label_dtDictionaryReference = New System.Windows.Forms.Label()
        Me.ToolStrip_Data_Structure = New System.Windows.Forms.ToolStrip()
        Me.ExpressionTree = New System.Windows.Forms.TreeView()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.HelpButton2 = New System.Windows.Forms.Button()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.ColorPictureBox = New System.Windows.Forms.PictureBox()
        Me.HelpLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.CaseSensitiveOption = New System.Windows.Forms.CheckBox()
        Me.SecondOptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.AutoSaveCheck = New System.Windows.Forms.CheckBox()
        Me.FormatCombo = New System.Windows.Forms.ComboBox()
        Me.FormatLabel = New System.Windows.Forms.Label()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.AdvancedTab = New System.Windows.Forms.TabPage()
        Me.DetailsTextBox = New System.Windows.Forms.TextBox()
        Me.ZoomTrackBar = New System.Windows.Forms.TrackBar()
        Me.ZoomLabel = New System.Windows.Forms.Label()
        Me.SortComboBox = New System.Windows.Forms.ComboBox()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.ColumnList = New System.Windows.Forms.CheckedListBox()
        Me.ToolBar = New System.Windows.Forms.ToolStrip()
        Me.PropertyEditor = New System.Windows.Forms.PropertyGrid()
        Me.GridPanel = New System.Windows.Forms.Panel()
        Me.RowDataGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NavigationBar = New C1.Win.C1Command.C1NavBar()
        Me.NavigationBarPanel = New C1.Win.C1Command.C1NavBarPanel()
        Me.NavigationTree = New System.Windows.Forms.TreeView()
        Me.SourcePanel = New System.Windows.Forms.Panel()
        Me.BackgroundPanel = New System.Windows.Forms.Panel()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.NoticeLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.StatusTextBox = New System.Windows.Forms.TextBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.DatabaseIconPictureBox = New System.Windows.Forms.PictureBox()
        Me.DataSourcesControl = New ucDataSources()
        Me.ResultPanel = New System.Windows.Forms.Panel()
        Me.ucTablesTreebase = New System.Windows.Forms.TextBox()
        Me.DataTree = New System.Windows.Forms.TreeView()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ProcessIconPictureBox = New System.Windows.Forms.PictureBox()
        Me.TreeToolStrip = New System.Windows.Forms.ToolStrip()
        Me.EditorSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.InputBox = New System.Windows.Forms.TextBox()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.DataGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.StatusLabel3 = New System.Windows.Forms.Label()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.LoadProgress = New System.Windows.Forms.ProgressBar()
        Me.HelpLink = New System.Windows.Forms.LinkLabel()
        Me.DescriptionBox = New System.Windows.Forms.RichTextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.MainToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.StatusBar = New C1.Win.C1Ribbon.C1StatusBar()
        Me.ColorPicker = New System.Windows.Forms.ColorDialog()
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.PanelData.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        CType(Me.ColorPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvancedTab.SuspendLayout()
        CType(Me.ZoomTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.GridPanel.SuspendLayout()
        CType(Me.RowDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationBar.SuspendLayout()
        Me.SourcePanel.SuspendLayout()
        Me.BackgroundPanel.SuspendLayout()
        CType(Me.DatabaseIconPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ResultPanel.SuspendLayout()
        CType(Me.ProcessIconPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditorSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditorSplitContainer.Panel1.SuspendLayout()
        Me.EditorSplitContainer.Panel2.SuspendLayout()
        Me.EditorSplitContainer.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.MainSplitContainer.Name = "SplitContainer1"
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.Controls.Add(Me.PanelData)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.MainTabControl)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ButtonPanel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.PropertyEditor)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.GridPanel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.NavigationBar)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.NavigationTree)
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.SourcePanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.ResultPanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.EditorSplitContainer)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.ContentPanel)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.MainToolStrip2)
        Me.MainSplitContainer.Size = New System.Drawing.Size(713, 589)
        Me.MainSplitContainer.SplitterDistance = 241
        Me.MainSplitContainer.TabIndex = 0
        '
        'PanelData
        '
        Me.PanelData.ColumnCount = 2
        Me.PanelData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelData.Controls.Add(Me.ExpressionToolStrip, 0, 4)
        Me.PanelData.Controls.Add(Me.Label_dtDictionaryDefinition, 0, 6)
        Me.PanelData.Controls.Add(Me.StatusTextBox2, 0, 7)
        Me.PanelData.Controls.Add(Me.Label_dtDictionaryDataType, 0, 3)
        Me.PanelData.Controls.Add(Me.ExpressionNameTextBox, 0, 5)
        Me.PanelData.Controls.Add(Me.TypeComboBox, 1, 2)
        Me.PanelData.Controls.Add(Me.Label_dtDictionaryReference, 0, 2)
        Me.PanelData.Controls.Add(Me.ToolStrip_Data_Structure, 0, 0)
        Me.PanelData.Controls.Add(Me.ExpressionTree, 0, 1)
        Me.PanelData.Location = New System.Drawing.Point(40, 139)
        Me.PanelData.Name = "PanelData"
        Me.PanelData.RowCount = 8
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 37.5!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 37.5!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PanelData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PanelData.Size = New System.Drawing.Size(179, 286)
        Me.PanelData.TabIndex = 25
        '
        'ExpressionToolStrip
        '
        Me.PanelData.SetColumnSpan(Me.ExpressionToolStrip, 2)
        Me.ExpressionToolStrip.Location = New System.Drawing.Point(0, 139)
        Me.ExpressionToolStrip.Name = "ToolStrip_Data_Dictionary"
        Me.ExpressionToolStrip.Size = New System.Drawing.Size(179, 25)
        Me.ExpressionToolStrip.TabIndex = 601
        Me.ExpressionToolStrip.Text = "ToolStrip4"
        '
        'Label_dtDictionaryDefinition
        '
        Me.Label_dtDictionaryDefinition.AutoSize = True
        Me.PanelData.SetColumnSpan(Me.Label_dtDictionaryDefinition, 2)
        Me.Label_dtDictionaryDefinition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_dtDictionaryDefinition.Location = New System.Drawing.Point(3, 228)
        Me.Label_dtDictionaryDefinition.Name = "Label_dtDictionaryDefinition"
        Me.Label_dtDictionaryDefinition.Size = New System.Drawing.Size(173, 15)
        Me.Label_dtDictionaryDefinition.TabIndex = 590
        Me.Label_dtDictionaryDefinition.Text = "Definition"
        Me.Label_dtDictionaryDefinition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusTextBox2
        '
        Me.StatusTextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelData.SetColumnSpan(Me.StatusTextBox2, 2)
        Me.StatusTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusTextBox2.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusTextBox2.Location = New System.Drawing.Point(3, 246)
        Me.StatusTextBox2.Multiline = True
        Me.StatusTextBox2.Name = "TextBox_dtDictionaryDefinition"
        Me.StatusTextBox2.ReadOnly = True
        Me.StatusTextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StatusTextBox2.Size = New System.Drawing.Size(173, 37)
        Me.StatusTextBox2.TabIndex = 600
        '
        'Label_dtDictionaryDataType
        '
        Me.Label_dtDictionaryDataType.AutoSize = True
        Me.PanelData.SetColumnSpan(Me.Label_dtDictionaryDataType, 2)
        Me.Label_dtDictionaryDataType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_dtDictionaryDataType.Location = New System.Drawing.Point(3, 114)
        Me.Label_dtDictionaryDataType.Name = "Label_dtDictionaryDataType"
        Me.Label_dtDictionaryDataType.Size = New System.Drawing.Size(173, 25)
        Me.Label_dtDictionaryDataType.TabIndex = 570
        Me.Label_dtDictionaryDataType.Text = "Data Type"
        Me.Label_dtDictionaryDataType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExpressionNameTextBox
        '
        Me.PanelData.SetColumnSpan(Me.ExpressionNameTextBox, 2)
        Me.ExpressionNameTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpressionNameTextBox.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpressionNameTextBox.Location = New System.Drawing.Point(3, 167)
        Me.ExpressionNameTextBox.Multiline = True
        Me.ExpressionNameTextBox.Name = "TextBox_dtDictionaryReference"
        Me.ExpressionNameTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ExpressionNameTextBox.Size = New System.Drawing.Size(173, 58)
        Me.ExpressionNameTextBox.TabIndex = 580
        '
        'TypeComboBox
        '
        Me.TypeComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.FormattingEnabled = True
        Me.TypeComboBox.Location = New System.Drawing.Point(40, 92)
        Me.TypeComboBox.Name = "ComboBox_dtDictionaryDataType"
        Me.TypeComboBox.Size = New System.Drawing.Size(136, 21)
        Me.TypeComboBox.TabIndex = 560
        '
        'Label_dtDictionaryReference
        '
        Me.Label_dtDictionaryReference.AutoSize = True
        Me.Label_dtDictionaryReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_dtDictionaryReference.Location = New System.Drawing.Point(3, 89)
        Me.Label_dtDictionaryReference.Name = "Label_dtDictionaryReference"
        Me.Label_dtDictionaryReference.Size = New System.Drawing.Size(31, 25)
        Me.Label_dtDictionaryReference.TabIndex = 550
        Me.Label_dtDictionaryReference.Text = "Ref."
        Me.Label_dtDictionaryReference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip_Data_Structure
        '
        Me.PanelData.SetColumnSpan(Me.ToolStrip_Data_Structure, 2)
        Me.ToolStrip_Data_Structure.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_Data_Structure.Name = "ToolStrip_Data_Structure"
        Me.ToolStrip_Data_Structure.Size = New System.Drawing.Size(179, 25)
        Me.ToolStrip_Data_Structure.TabIndex = 510
        Me.ToolStrip_Data_Structure.Text = "ToolStrip4"
        '
        'ExpressionTree
        '
        Me.PanelData.SetColumnSpan(Me.ExpressionTree, 2)
        Me.ExpressionTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpressionTree.FullRowSelect = True
        Me.ExpressionTree.Indent = 16
        Me.ExpressionTree.LabelEdit = True
        Me.ExpressionTree.Location = New System.Drawing.Point(3, 28)
        Me.ExpressionTree.Name = "TreeView_DataStructure"
        Me.ExpressionTree.Size = New System.Drawing.Size(173, 58)
        Me.ExpressionTree.TabIndex = 520
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.GeneralTab)
        Me.MainTabControl.Controls.Add(Me.AdvancedTab)
        Me.MainTabControl.Location = New System.Drawing.Point(15, 216)
        Me.MainTabControl.Name = "TabControl1"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(223, 367)
        Me.MainTabControl.TabIndex = 20
        '
        'GeneralTab
        '
        Me.GeneralTab.AutoScroll = True
        Me.GeneralTab.Controls.Add(Me.HelpButton2)
        Me.GeneralTab.Controls.Add(Me.ExportButton)
        Me.GeneralTab.Controls.Add(Me.ApplyButton)
        Me.GeneralTab.Controls.Add(Me.HelpButton)
        Me.GeneralTab.Controls.Add(Me.BrowseButton)
        Me.GeneralTab.Controls.Add(Me.CancelButton)
        Me.GeneralTab.Controls.Add(Me.OptionsGroup)
        Me.GeneralTab.Controls.Add(Me.FormatCombo)
        Me.GeneralTab.Controls.Add(Me.FormatLabel)
        Me.GeneralTab.Controls.Add(Me.FilterComboBox)
        Me.GeneralTab.Controls.Add(Me.InfoLabel)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = "TabPage_RiskInfo"
        Me.GeneralTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GeneralTab.Size = New System.Drawing.Size(215, 341)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = "Structure"
        Me.GeneralTab.UseVisualStyleBackColor = True
        '
        'HelpButton2
        '
        Me.HelpButton2.Location = New System.Drawing.Point(9, 263)
        Me.HelpButton2.Name = "BtnPrevious_Structure"
        Me.HelpButton2.Size = New System.Drawing.Size(77, 21)
        Me.HelpButton2.TabIndex = 56
        Me.HelpButton2.Text = "Previous"
        Me.HelpButton2.UseVisualStyleBackColor = True
        '
        'ExportButton
        '
        Me.ExportButton.Location = New System.Drawing.Point(102, 263)
        Me.ExportButton.Name = "btnNext_Structure"
        Me.ExportButton.Size = New System.Drawing.Size(77, 21)
        Me.ExportButton.TabIndex = 60
        Me.ExportButton.Text = "Next"
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Location = New System.Drawing.Point(9, 290)
        Me.ApplyButton.Name = "BtnNext_Dictionary"
        Me.ApplyButton.Size = New System.Drawing.Size(77, 21)
        Me.ApplyButton.TabIndex = 62
        Me.ApplyButton.Text = "Previous"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.HelpButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpButton.Location = New System.Drawing.Point(182, 31)
        Me.HelpButton.Name = "btnPrevious_Dictionary"
        Me.HelpButton.Size = New System.Drawing.Size(24, 24)
        Me.HelpButton.TabIndex = 35
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(103, 236)
        Me.BrowseButton.Name = "btnNext_Categorize"
        Me.BrowseButton.Size = New System.Drawing.Size(77, 21)
        Me.BrowseButton.TabIndex = 52
        Me.BrowseButton.Text = "Next"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(9, 236)
        Me.CancelButton.Name = "btnPrevious_Categorize"
        Me.CancelButton.Size = New System.Drawing.Size(77, 21)
        Me.CancelButton.TabIndex = 50
        Me.CancelButton.Text = "Previous"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsGroup.Controls.Add(Me.ColorPictureBox)
        Me.OptionsGroup.Controls.Add(Me.HelpLinkLabel)
        Me.OptionsGroup.Controls.Add(Me.CaseSensitiveOption)
        Me.OptionsGroup.Controls.Add(Me.SecondOptionCheckBox)
        Me.OptionsGroup.Controls.Add(Me.AutoSaveCheck)
        Me.OptionsGroup.Location = New System.Drawing.Point(9, 112)
        Me.OptionsGroup.Name = "GroupBox9"
        Me.OptionsGroup.Size = New System.Drawing.Size(197, 118)
        Me.OptionsGroup.TabIndex = 40
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "Audit Stream"
        '
        'ColorPictureBox
        '
        Me.ColorPictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ColorPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorPictureBox.Location = New System.Drawing.Point(11, 89)
        Me.ColorPictureBox.Name = "PictureBox7"
        Me.ColorPictureBox.Size = New System.Drawing.Size(15, 15)
        Me.ColorPictureBox.TabIndex = 4
        Me.ColorPictureBox.TabStop = False
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.Location = New System.Drawing.Point(28, 89)
        Me.HelpLinkLabel.Name = "LinkLabel1"
        Me.HelpLinkLabel.Size = New System.Drawing.Size(119, 13)
        Me.HelpLinkLabel.TabIndex = 340
        Me.HelpLinkLabel.TabStop = True
        Me.HelpLinkLabel.Text = "Manage Audit Stream"
        '
        'CaseSensitiveOption
        '
        Me.CaseSensitiveOption.AutoSize = True
        Me.CaseSensitiveOption.Location = New System.Drawing.Point(12, 65)
        Me.CaseSensitiveOption.Name = "dzAuditCheckBox"
        Me.CaseSensitiveOption.Size = New System.Drawing.Size(123, 17)
        Me.CaseSensitiveOption.TabIndex = 46
        Me.CaseSensitiveOption.Text = "Audit Stream @link"
        Me.CaseSensitiveOption.UseVisualStyleBackColor = True
        '
        'SecondOptionCheckBox
        '
        Me.SecondOptionCheckBox.AutoSize = True
        Me.SecondOptionCheckBox.Location = New System.Drawing.Point(12, 42)
        Me.SecondOptionCheckBox.Name = "dzCombinedCopyVariableCheckBox"
        Me.SecondOptionCheckBox.Size = New System.Drawing.Size(119, 17)
        Me.SecondOptionCheckBox.TabIndex = 44
        Me.SecondOptionCheckBox.Text = "Combined Copy #"
        Me.SecondOptionCheckBox.UseVisualStyleBackColor = True
        '
        'AutoSaveCheck
        '
        Me.AutoSaveCheck.AutoSize = True
        Me.AutoSaveCheck.Location = New System.Drawing.Point(12, 19)
        Me.AutoSaveCheck.Name = "dzTaxonomyCheckBox"
        Me.AutoSaveCheck.Size = New System.Drawing.Size(83, 17)
        Me.AutoSaveCheck.TabIndex = 42
        Me.AutoSaveCheck.Text = "Taxonomy *"
        Me.AutoSaveCheck.UseVisualStyleBackColor = True
        '
        'FormatCombo
        '
        Me.FormatCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormatCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FormatCombo.FormattingEnabled = True
        Me.FormatCombo.Location = New System.Drawing.Point(8, 83)
        Me.FormatCombo.Name = "cbData_Structure"
        Me.FormatCombo.Size = New System.Drawing.Size(198, 21)
        Me.FormatCombo.TabIndex = 38
        '
        'FormatLabel
        '
        Me.FormatLabel.AutoSize = True
        Me.FormatLabel.Location = New System.Drawing.Point(6, 62)
        Me.FormatLabel.Name = "lblData_Structure"
        Me.FormatLabel.Size = New System.Drawing.Size(45, 13)
        Me.FormatLabel.TabIndex = 36
        Me.FormatLabel.Text = "Folders"
        '
        'FilterComboBox
        '
        Me.FilterComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterComboBox.FormattingEnabled = True
        Me.FilterComboBox.Location = New System.Drawing.Point(8, 33)
        Me.FilterComboBox.Name = "cbData_Category"
        Me.FilterComboBox.Size = New System.Drawing.Size(165, 21)
        Me.FilterComboBox.TabIndex = 34
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(6, 12)
        Me.InfoLabel.Name = "lblData_Category"
        Me.InfoLabel.Size = New System.Drawing.Size(56, 13)
        Me.InfoLabel.TabIndex = 32
        Me.InfoLabel.Text = "Structure"
        '
        'AdvancedTab
        '
        Me.AdvancedTab.AutoScroll = True
        Me.AdvancedTab.Controls.Add(Me.DetailsTextBox)
        Me.AdvancedTab.Controls.Add(Me.ZoomTrackBar)
        Me.AdvancedTab.Controls.Add(Me.ZoomLabel)
        Me.AdvancedTab.Controls.Add(Me.SortComboBox)
        Me.AdvancedTab.Controls.Add(Me.CountLabel)
        Me.AdvancedTab.Location = New System.Drawing.Point(4, 22)
        Me.AdvancedTab.Name = "TabPage_Extract"
        Me.AdvancedTab.Padding = New System.Windows.Forms.Padding(3)
        Me.AdvancedTab.Size = New System.Drawing.Size(215, 341)
        Me.AdvancedTab.TabIndex = 1
        Me.AdvancedTab.Text = "Extract"
        Me.AdvancedTab.UseVisualStyleBackColor = True
        '
        'DetailsTextBox
        '
        Me.DetailsTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailsTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DetailsTextBox.Location = New System.Drawing.Point(8, 133)
        Me.DetailsTextBox.Multiline = True
        Me.DetailsTextBox.Name = "dzExtractTextBox"
        Me.DetailsTextBox.ReadOnly = True
        Me.DetailsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DetailsTextBox.Size = New System.Drawing.Size(172, 174)
        Me.DetailsTextBox.TabIndex = 30
        '
        'ZoomTrackBar
        '
        Me.ZoomTrackBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZoomTrackBar.LargeChange = 1
        Me.ZoomTrackBar.Location = New System.Drawing.Point(9, 82)
        Me.ZoomTrackBar.Maximum = 5
        Me.ZoomTrackBar.Minimum = 1
        Me.ZoomTrackBar.Name = "ExtractTrackbar"
        Me.ZoomTrackBar.Size = New System.Drawing.Size(170, 45)
        Me.ZoomTrackBar.TabIndex = 28
        Me.ZoomTrackBar.Value = 1
        '
        'ZoomLabel
        '
        Me.ZoomLabel.AutoSize = True
        Me.ZoomLabel.Location = New System.Drawing.Point(6, 62)
        Me.ZoomLabel.Name = "lblExtract"
        Me.ZoomLabel.Size = New System.Drawing.Size(114, 13)
        Me.ZoomLabel.TabIndex = 26
        Me.ZoomLabel.Text = "Data Extraction Timing"
        '
        'SortComboBox
        '
        Me.SortComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortComboBox.FormattingEnabled = True
        Me.SortComboBox.Location = New System.Drawing.Point(8, 33)
        Me.SortComboBox.Name = "dzExtractCombo"
        Me.SortComboBox.Size = New System.Drawing.Size(172, 21)
        Me.SortComboBox.TabIndex = 24
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(6, 12)
        Me.CountLabel.Name = "Label5"
        Me.CountLabel.Size = New System.Drawing.Size(81, 13)
        Me.CountLabel.TabIndex = 22
        Me.CountLabel.Text = "Extract Timing *"
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ColumnList)
        Me.ButtonPanel.Controls.Add(Me.ToolBar)
        Me.ButtonPanel.Location = New System.Drawing.Point(68, 145)
        Me.ButtonPanel.Name = "ShowSQLPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(122, 126)
        Me.ButtonPanel.TabIndex = 5
        '
        'ColumnList
        '
        Me.ColumnList.CheckOnClick = True
        Me.ColumnList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnList.FormattingEnabled = True
        Me.ColumnList.Location = New System.Drawing.Point(0, 25)
        Me.ColumnList.Name = "ShowSQLList"
        Me.ColumnList.Size = New System.Drawing.Size(122, 101)
        Me.ColumnList.Sorted = True
        Me.ColumnList.TabIndex = 1
        '
        'ToolBar
        '
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolStrip4"
        Me.ToolBar.Size = New System.Drawing.Size(122, 25)
        Me.ToolBar.TabIndex = 0
        Me.ToolBar.Text = "ToolStrip4"
        '
        'PropertyEditor
        '
        Me.PropertyEditor.Location = New System.Drawing.Point(91, 145)
        Me.PropertyEditor.Name = "PropertyGrid_Panel"
        Me.PropertyEditor.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyEditor.Size = New System.Drawing.Size(70, 63)
        Me.PropertyEditor.TabIndex = 3
        '
        'GridPanel
        '
        Me.GridPanel.Controls.Add(Me.RowDataGrid)
        Me.GridPanel.Controls.Add(Me.MainToolStrip)
        Me.GridPanel.Location = New System.Drawing.Point(22, 148)
        Me.GridPanel.Name = "GridPanel"
        Me.GridPanel.Size = New System.Drawing.Size(90, 110)
        Me.GridPanel.TabIndex = 23
        '
        'RowDataGrid
        '
        Me.RowDataGrid.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.RowDataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RowDataGrid.Location = New System.Drawing.Point(0, 25)
        Me.RowDataGrid.Name = "C1FlexGridSelect"
        Me.RowDataGrid.Rows.DefaultSize = 19
        Me.RowDataGrid.Size = New System.Drawing.Size(90, 85)
        Me.RowDataGrid.TabIndex = 2
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = "ToolStrip3"
        Me.MainToolStrip.Size = New System.Drawing.Size(90, 25)
        Me.MainToolStrip.TabIndex = 22
        Me.MainToolStrip.Text = "ToolStrip4"
        '
        'NavigationBar
        '
        Me.NavigationBar.Collapsed = False
        Me.NavigationBar.Controls.Add(Me.NavigationBarPanel)
        Me.NavigationBar.Location = New System.Drawing.Point(3, 3)
        Me.NavigationBar.Name = "C1NavBarTools"
        Me.NavigationBar.ShowVerticalTextOnCollapse = True
        Me.NavigationBar.Size = New System.Drawing.Size(192, 130)
        Me.NavigationBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
        Me.NavigationBar.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'NavigationBarPanel
        '
        Me.NavigationBarPanel.Button.Image = CType(resources.GetObject("C1NavBarPanel1.Button.Image"), System.Drawing.Image)
        Me.NavigationBarPanel.Button.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.NavigationBarPanel.Button.SmallImage = CType(resources.GetObject("C1NavBarPanel1.Button.SmallImage"), System.Drawing.Image)
        Me.NavigationBarPanel.Button.Text = "None"
        Me.NavigationBarPanel.ID = 1
        Me.NavigationBarPanel.Name = "C1NavBarPanel1"
        Me.NavigationBarPanel.Size = New System.Drawing.Size(190, 32)
        '
        'NavigationTree
        '
        Me.NavigationTree.Location = New System.Drawing.Point(91, 3)
        Me.NavigationTree.Name = "TreeViewAvailable"
        Me.NavigationTree.Size = New System.Drawing.Size(98, 130)
        Me.NavigationTree.TabIndex = 1
        '
        'SourcePanel
        '
        Me.SourcePanel.Controls.Add(Me.BackgroundPanel)
        Me.SourcePanel.Controls.Add(Me.StatusLabel)
        Me.SourcePanel.Controls.Add(Me.DatabaseIconPictureBox)
        Me.SourcePanel.Controls.Add(Me.DataSourcesControl)
        Me.SourcePanel.Location = New System.Drawing.Point(17, 403)
        Me.SourcePanel.Name = "GroupBoxPackage"
        Me.SourcePanel.Size = New System.Drawing.Size(399, 266)
        Me.SourcePanel.TabIndex = 106
        '
        'BackgroundPanel
        '
        Me.BackgroundPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackgroundPanel.Controls.Add(Me.StatusLabel2)
        Me.BackgroundPanel.Controls.Add(Me.NoticeLinkLabel)
        Me.BackgroundPanel.Controls.Add(Me.StatusTextBox)
        Me.BackgroundPanel.Location = New System.Drawing.Point(0, 57)
        Me.BackgroundPanel.Name = "PanelPackage"
        Me.BackgroundPanel.Size = New System.Drawing.Size(396, 184)
        Me.BackgroundPanel.TabIndex = 108
        '
        'StatusLabel2
        '
        Me.StatusLabel2.AutoSize = True
        Me.StatusLabel2.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel2.Location = New System.Drawing.Point(4, 9)
        Me.StatusLabel2.Name = "Label_PackageName"
        Me.StatusLabel2.Size = New System.Drawing.Size(317, 20)
        Me.StatusLabel2.TabIndex = 330
        Me.StatusLabel2.Text = "Package Name *"
        '
        'NoticeLinkLabel
        '
        Me.NoticeLinkLabel.AutoSize = True
        Me.NoticeLinkLabel.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoticeLinkLabel.Location = New System.Drawing.Point(4, 42)
        Me.NoticeLinkLabel.Name = "LabelWiki"
        Me.NoticeLinkLabel.Size = New System.Drawing.Size(265, 20)
        Me.NoticeLinkLabel.TabIndex = 14
        Me.NoticeLinkLabel.TabStop = True
        Me.NoticeLinkLabel.Text = "Add Package To Wiki"
        '
        'StatusTextBox
        '
        Me.StatusTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.StatusTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StatusTextBox.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusTextBox.Location = New System.Drawing.Point(8, 80)
        Me.StatusTextBox.Margin = New System.Windows.Forms.Padding(7, 3, 3, 3)
        Me.StatusTextBox.Multiline = True
        Me.StatusTextBox.Name = "PackageName"
        Me.StatusTextBox.ReadOnly = True
        Me.StatusTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StatusTextBox.Size = New System.Drawing.Size(385, 105)
        Me.StatusTextBox.TabIndex = 331
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Font = New System.Drawing.Font("Arial Unicode MS", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(58, 9)
        Me.StatusLabel.Name = "Label_Package"
        Me.StatusLabel.Size = New System.Drawing.Size(245, 36)
        Me.StatusLabel.TabIndex = 12
        Me.StatusLabel.Text = "Review Package"
        '
        'DatabaseIconPictureBox
        '
        Me.DatabaseIconPictureBox.Location = New System.Drawing.Point(4, 3)
        Me.DatabaseIconPictureBox.Name = "PictureBoxPackage"
        Me.DatabaseIconPictureBox.Size = New System.Drawing.Size(48, 48)
        Me.DatabaseIconPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.DatabaseIconPictureBox.TabIndex = 11
        Me.DatabaseIconPictureBox.TabStop = False
        '
        'DataSourcesControl
        '
        Me.DataSourcesControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataSourcesControl.AutoScroll = True
        Me.DataSourcesControl.DataSourceMode = TALBETOR.DataSourceModeEnum.External
        Me.DataSourcesControl.Location = New System.Drawing.Point(0, 57)
        Me.DataSourcesControl.Name = "ucDataSources1"
        Me.DataSourcesControl.Size = New System.Drawing.Size(396, 206)
        Me.DataSourcesControl.State = ItemStateEnum.NewChanged
        Me.DataSourcesControl.TabIndex = 106
        '
        'ResultPanel
        '
        Me.ResultPanel.Controls.Add(Me.ucTablesTreebase)
        Me.ResultPanel.Controls.Add(Me.DataTree)
        Me.ResultPanel.Controls.Add(Me.MessageLabel)
        Me.ResultPanel.Controls.Add(Me.ProcessIconPictureBox)
        Me.ResultPanel.Controls.Add(Me.TreeToolStrip)
        Me.ResultPanel.Location = New System.Drawing.Point(0, 0)
        Me.ResultPanel.Name = "PanelTables"
        Me.ResultPanel.Size = New System.Drawing.Size(590, 397)
        Me.ResultPanel.TabIndex = 14
        '
        'ucTablesTreebase
        '
        Me.ucTablesTreebase.Location = New System.Drawing.Point(195, 91)
        Me.ucTablesTreebase.Name = "ucTablesTreebase"
        Me.ucTablesTreebase.Size = New System.Drawing.Size(215, 20)
        Me.ucTablesTreebase.TabIndex = 604
        '
        'DataTree
        '
        Me.DataTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataTree.FullRowSelect = True
        Me.DataTree.Indent = 16
        Me.DataTree.LabelEdit = True
        Me.DataTree.Location = New System.Drawing.Point(4, 86)
        Me.DataTree.Name = "TreeView_DataTables"
        Me.DataTree.Size = New System.Drawing.Size(160, 301)
        Me.DataTree.TabIndex = 603
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Font = New System.Drawing.Font("Arial Unicode MS", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.Location = New System.Drawing.Point(58, 9)
        Me.MessageLabel.Name = "Label_TablesTitle"
        Me.MessageLabel.Size = New System.Drawing.Size(245, 36)
        Me.MessageLabel.TabIndex = 12
        Me.MessageLabel.Text = "Review Package"
        '
        'ProcessIconPictureBox
        '
        Me.ProcessIconPictureBox.Image = My.Resources.Resources.database_process
        Me.ProcessIconPictureBox.Location = New System.Drawing.Point(4, 3)
        Me.ProcessIconPictureBox.Name = "PictureBoxDataProcess"
        Me.ProcessIconPictureBox.Size = New System.Drawing.Size(48, 48)
        Me.ProcessIconPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ProcessIconPictureBox.TabIndex = 11
        Me.ProcessIconPictureBox.TabStop = False
        '
        'TreeToolStrip
        '
        Me.TreeToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.TreeToolStrip.Location = New System.Drawing.Point(4, 58)
        Me.TreeToolStrip.Name = "ToolStrip_DataTables"
        Me.TreeToolStrip.Size = New System.Drawing.Size(111, 25)
        Me.TreeToolStrip.TabIndex = 602
        Me.TreeToolStrip.Text = "ToolStrip4"
        '
        'EditorSplitContainer
        '
        Me.EditorSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.EditorSplitContainer.Name = "SplitContainer2"
        Me.EditorSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'EditorSplitContainer.Panel1
        '
        Me.EditorSplitContainer.Panel1.Controls.Add(Me.SearchBox)
        '
        'EditorSplitContainer.Panel2
        '
        Me.EditorSplitContainer.Panel2.Controls.Add(Me.InputBox)
        Me.EditorSplitContainer.Panel2.Controls.Add(Me.DetailPanel)
        Me.EditorSplitContainer.Size = New System.Drawing.Size(180, 134)
        Me.EditorSplitContainer.SplitterDistance = 60
        Me.EditorSplitContainer.TabIndex = 605
        '
        'SearchBox
        '
        Me.SearchBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchBox.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchBox.Multiline = True
        Me.SearchBox.Name = "TextBoxDataTableColumn"
        Me.SearchBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SearchBox.Size = New System.Drawing.Size(180, 60)
        Me.SearchBox.TabIndex = 604
        '
        'InputBox
        '
        Me.InputBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputBox.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputBox.Location = New System.Drawing.Point(0, 0)
        Me.InputBox.Multiline = True
        Me.InputBox.Name = "TextBoxDataTableLink"
        Me.InputBox.ReadOnly = True
        Me.InputBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.InputBox.Size = New System.Drawing.Size(180, 70)
        Me.InputBox.TabIndex = 605
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.DataGrid)
        Me.DetailPanel.Controls.Add(Me.StatusLabel3)
        Me.DetailPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailPanel.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailPanel.Location = New System.Drawing.Point(0, 0)
        Me.DetailPanel.Name = "PanelColumn"
        Me.DetailPanel.Size = New System.Drawing.Size(180, 70)
        Me.DetailPanel.TabIndex = 107
        '
        'DataGrid
        '
        Me.DataGrid.AutoClipboard = True
        Me.DataGrid.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.DataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid.Location = New System.Drawing.Point(0, 20)
        Me.DataGrid.Name = "ucTableGrid1"
        Me.DataGrid.Rows.DefaultSize = 19
        Me.DataGrid.Size = New System.Drawing.Size(180, 50)
        Me.DataGrid.TabIndex = 104
        '
        'StatusLabel3
        '
        Me.StatusLabel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel3.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusLabel3.Location = New System.Drawing.Point(0, 0)
        Me.StatusLabel3.Name = "LabelTableColumns"
        Me.StatusLabel3.Size = New System.Drawing.Size(180, 20)
        Me.StatusLabel3.TabIndex = 0
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.LoadProgress)
        Me.ContentPanel.Controls.Add(Me.HelpLink)
        Me.ContentPanel.Controls.Add(Me.DescriptionBox)
        Me.ContentPanel.Controls.Add(Me.TitleLabel)
        Me.ContentPanel.Controls.Add(Me.LogoPicture)
        Me.ContentPanel.Controls.Add(Me.ActionButton)
        Me.ContentPanel.Location = New System.Drawing.Point(13, 109)
        Me.ContentPanel.Name = "PanelData_Exec"
        Me.ContentPanel.Size = New System.Drawing.Size(476, 272)
        Me.ContentPanel.TabIndex = 105
        Me.ContentPanel.Visible = False
        '
        'LoadProgress
        '
        Me.LoadProgress.Location = New System.Drawing.Point(120, 66)
        Me.LoadProgress.Name = "ProgressBar"
        Me.LoadProgress.Size = New System.Drawing.Size(216, 20)
        Me.LoadProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.LoadProgress.TabIndex = 13
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.Location = New System.Drawing.Point(120, 70)
        Me.HelpLink.Name = "LinkExecSQL"
        Me.HelpLink.Size = New System.Drawing.Size(125, 13)
        Me.HelpLink.TabIndex = 12
        Me.HelpLink.TabStop = True
        Me.HelpLink.Text = "Generate Orignal Table"
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionBox.BackColor = System.Drawing.Color.Ivory
        Me.DescriptionBox.Location = New System.Drawing.Point(4, 107)
        Me.DescriptionBox.Name = "txtSql"
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(469, 162)
        Me.DescriptionBox.TabIndex = 11
        Me.DescriptionBox.Text = "select * from"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Arial Unicode MS", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(58, 9)
        Me.TitleLabel.Name = "lbTabSQL"
        Me.TitleLabel.Size = New System.Drawing.Size(245, 36)
        Me.TitleLabel.TabIndex = 10
        Me.TitleLabel.Text = "Review Package"
        '
        'LogoPicture
        '
        Me.LogoPicture.Location = New System.Drawing.Point(4, 3)
        Me.LogoPicture.Name = "PictureBox2"
        Me.LogoPicture.Size = New System.Drawing.Size(48, 48)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPicture.TabIndex = 9
        Me.LogoPicture.TabStop = False
        '
        'ActionButton
        '
        Me.ActionButton.Location = New System.Drawing.Point(4, 62)
        Me.ActionButton.Name = "btnExec"
        Me.ActionButton.Size = New System.Drawing.Size(100, 29)
        Me.ActionButton.TabIndex = 8
        Me.ActionButton.Text = "Execute SQL"
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'MainToolStrip2
        '
        Me.MainToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip2.Name = "SQLTools"
        Me.MainToolStrip2.Size = New System.Drawing.Size(468, 25)
        Me.MainToolStrip2.TabIndex = 603
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 589)
        Me.StatusBar.Name = "C1StatusBar1"
        Me.StatusBar.Size = New System.Drawing.Size(713, 22)
        '
        'ucData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.StatusBar)
        Me.Name = "ucData"
        Me.Size = New System.Drawing.Size(713, 611)
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.PerformLayout()
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitContainer.ResumeLayout(False)
        Me.PanelData.ResumeLayout(False)
        Me.PanelData.PerformLayout()
        Me.MainTabControl.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        CType(Me.ColorPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvancedTab.ResumeLayout(False)
        Me.AdvancedTab.PerformLayout()
        CType(Me.ZoomTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.GridPanel.ResumeLayout(False)
        Me.GridPanel.PerformLayout()
        CType(Me.RowDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationBar.ResumeLayout(False)
        Me.SourcePanel.ResumeLayout(False)
        Me.SourcePanel.PerformLayout()
        Me.BackgroundPanel.ResumeLayout(False)
        Me.BackgroundPanel.PerformLayout()
        CType(Me.DatabaseIconPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResultPanel.ResumeLayout(False)
        Me.ResultPanel.PerformLayout()
        CType(Me.ProcessIconPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditorSplitContainer.Panel1.ResumeLayout(False)
        Me.EditorSplitContainer.Panel1.PerformLayout()
        Me.EditorSplitContainer.Panel2.ResumeLayout(False)
        Me.EditorSplitContainer.Panel2.PerformLayout()
        CType(Me.EditorSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditorSplitContainer.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
