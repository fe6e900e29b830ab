Namespace Selvirix
Partial Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCompareResults))
        Me.btnGetDabasetA = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.ResultTree = New System.Windows.Forms.TreeView()
        Me.ResultChart = New C1.Win.C1Chart.C1Chart()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me._mainSplitter = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DetailsTextBox = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ActionButton2 = New System.Windows.Forms.Button()
        Me._sourceLabel = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.AllowMissingKeysCheck = New System.Windows.Forms.CheckBox()
        Me.ReportErrorsCheck = New System.Windows.Forms.CheckBox()
        Me.ReportEqualCheck = New System.Windows.Forms.CheckBox()
        Me.KeyDelimiterBox = New System.Windows.Forms.ComboBox()
        Me.lbChartType = New System.Windows.Forms.Label()
        Me.ReportUnequalCheck = New System.Windows.Forms.CheckBox()
        Me._targetLabel = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lbSelected = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnSendToPrevPeriod = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cbbSignOfRecord = New System.Windows.Forms.ComboBox()
        Me.lbSignOfRecord = New System.Windows.Forms.Label()
        Me.Source2ConvertEmptyToNullCheck = New System.Windows.Forms.CheckBox()
        Me.lbLoserElements = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.ReportSource2OnlyCheck = New System.Windows.Forms.CheckBox()
        Me.pb_4 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cbbSignOfRec_B = New System.Windows.Forms.ComboBox()
        Me.lb = New System.Windows.Forms.Label()
        Me.Source1ConvertEmptyToNullCheck = New System.Windows.Forms.CheckBox()
        Me.lbRemovedChanged = New System.Windows.Forms.Label()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.ReportSource1OnlyCheck = New System.Windows.Forms.CheckBox()
        Me.pb_3 = New System.Windows.Forms.PictureBox()
        Me.button1 = New System.Windows.Forms.Button()
        Me._detailSplitter = New System.Windows.Forms.SplitContainer()
        Me.lbL1 = New System.Windows.Forms.Label()
        Me.ItemProgress = New System.Windows.Forms.ProgressBar()
        Me.LogBox = New System.Windows.Forms.TextBox()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.lbStatusBarLines1 = New System.Windows.Forms.Label()
        Me.OverallProgress = New System.Windows.Forms.ProgressBar()
        Me._detailStatusLabel = New System.Windows.Forms.Label()
        Me.btncomp = New System.Windows.Forms.Button()
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.Panel4.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.ResultChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._mainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._mainSplitter.Panel1.SuspendLayout()
        Me._mainSplitter.Panel2.SuspendLayout()
        Me._mainSplitter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.pb_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.pb_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._detailSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._detailSplitter.Panel1.SuspendLayout()
        Me._detailSplitter.Panel2.SuspendLayout()
        Me._detailSplitter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGetDabasetA
        '
        Me.btnGetDabasetA.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetDabasetA.Location = New System.Drawing.Point(10, 6)
        Me.btnGetDabasetA.Name = "btnGetDabasetA"
        Me.btnGetDabasetA.Size = New System.Drawing.Size(165, 42)
        Me.btnGetDabasetA.TabIndex = 150
        Me.btnGetDabasetA.Text = "Сравнить"
        Me.btnGetDabasetA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGetDabasetA.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.SplitContainer4)
        Me.Panel4.Location = New System.Drawing.Point(598, 367)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(270, 189)
        Me.Panel4.TabIndex = 2
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.ResultTree)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.ResultChart)
        Me.SplitContainer4.Panel2.Controls.Add(Me.ResultGrid)
        Me.SplitContainer4.Size = New System.Drawing.Size(270, 189)
        Me.SplitContainer4.SplitterDistance = 90
        Me.SplitContainer4.TabIndex = 3
        '
        'ResultTree
        '
        Me.ResultTree.Dock = System.Windows.Forms.DockStyle.Top
        Me.ResultTree.Location = New System.Drawing.Point(0, 0)
        Me.ResultTree.Name = "TreeView2"
        Me.ResultTree.Size = New System.Drawing.Size(90, 81)
        Me.ResultTree.TabIndex = 0
        '
        'ResultChart
        '
        Me.ResultChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultChart.Location = New System.Drawing.Point(0, 0)
        Me.ResultChart.Name = "ucChart"
        Me.ResultChart.PropBag = resources.GetString("ucChart.PropBag")
        Me.ResultChart.Size = New System.Drawing.Size(176, 189)
        Me.ResultChart.TabIndex = 5
        '
        'ResultGrid
        '
        Me.ResultGrid.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.ResultGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultGrid.Location = New System.Drawing.Point(0, 0)
        Me.ResultGrid.Name = "ucTable"
        Me.ResultGrid.Rows.DefaultSize = 17
        Me.ResultGrid.Size = New System.Drawing.Size(176, 189)
        Me.ResultGrid.TabIndex = 5
        '
        '_mainSplitter
        '
        Me._mainSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me._mainSplitter.IsSplitterFixed = True
        Me._mainSplitter.Location = New System.Drawing.Point(3, 18)
        Me._mainSplitter.Name = "SplitContainer5"
        Me._mainSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_mainSplitter.Panel1
        '
        Me._mainSplitter.Panel1.AutoScroll = True
        Me._mainSplitter.Panel1.Controls.Add(Me.Panel1)
        Me._mainSplitter.Panel1.Controls.Add(Me.Panel7)
        Me._mainSplitter.Panel1.Controls.Add(Me.Panel6)
        Me._mainSplitter.Panel1.Controls.Add(Me.Panel2)
        Me._mainSplitter.Panel1.Controls.Add(Me.Panel3)
        '
        '_mainSplitter.Panel2
        '
        Me._mainSplitter.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me._mainSplitter.Panel2.Controls.Add(Me.button1)
        Me._mainSplitter.Panel2.Controls.Add(Me.btnGetDabasetA)
        Me._mainSplitter.Size = New System.Drawing.Size(580, 343)
        Me._mainSplitter.SplitterDistance = 283
        Me._mainSplitter.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.DetailsTextBox)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me._sourceLabel)
        Me.Panel1.Location = New System.Drawing.Point(364, 167)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 112)
        Me.Panel1.TabIndex = 140
        '
        'DetailsTextBox
        '
        Me.DetailsTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.DetailsTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsTextBox.Location = New System.Drawing.Point(0, 54)
        Me.DetailsTextBox.Multiline = True
        Me.DetailsTextBox.Name = "tbDabasetADescription"
        Me.DetailsTextBox.ReadOnly = True
        Me.DetailsTextBox.Size = New System.Drawing.Size(208, 56)
        Me.DetailsTextBox.TabIndex = 209
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.StatusLabel)
        Me.Panel5.Controls.Add(Me.ActionButton2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 24)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(208, 30)
        Me.Panel5.TabIndex = 208
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(32, 9)
        Me.StatusLabel.Name = "lbDatasetAName"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 13)
        Me.StatusLabel.TabIndex = 145
        '
        'ActionButton2
        '
        Me.ActionButton2.BackColor = System.Drawing.Color.Transparent
        Me.ActionButton2.FlatAppearance.BorderSize = 0
        Me.ActionButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ActionButton2.Location = New System.Drawing.Point(8, 6)
        Me.ActionButton2.Name = "btnApplyBase"
        Me.ActionButton2.Size = New System.Drawing.Size(18, 18)
        Me.ActionButton2.TabIndex = 144
        Me.ActionButton2.UseVisualStyleBackColor = False
        '
        '_sourceLabel
        '
        Me._sourceLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me._sourceLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me._sourceLabel.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._sourceLabel.Location = New System.Drawing.Point(0, 0)
        Me._sourceLabel.Name = "lbDatabaseA"
        Me._sourceLabel.Size = New System.Drawing.Size(208, 24)
        Me._sourceLabel.TabIndex = 141
        Me._sourceLabel.Text = "Базовый"
        Me._sourceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.AllowMissingKeysCheck)
        Me.Panel7.Controls.Add(Me.ReportErrorsCheck)
        Me.Panel7.Controls.Add(Me.ReportEqualCheck)
        Me.Panel7.Controls.Add(Me.KeyDelimiterBox)
        Me.Panel7.Controls.Add(Me.lbChartType)
        Me.Panel7.Controls.Add(Me.ReportUnequalCheck)
        Me.Panel7.Controls.Add(Me._targetLabel)
        Me.Panel7.Location = New System.Drawing.Point(10, 167)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(348, 112)
        Me.Panel7.TabIndex = 130
        '
        'AllowMissingKeysCheck
        '
        Me.AllowMissingKeysCheck.AutoSize = True
        Me.AllowMissingKeysCheck.Location = New System.Drawing.Point(200, 90)
        Me.AllowMissingKeysCheck.Name = "cbElementOfPreviousPeriod"
        Me.AllowMissingKeysCheck.Size = New System.Drawing.Size(115, 17)
        Me.AllowMissingKeysCheck.TabIndex = 137
        Me.AllowMissingKeysCheck.Text = "Значение во 2 раз"
        Me.AllowMissingKeysCheck.UseVisualStyleBackColor = True
        '
        'ReportErrorsCheck
        '
        Me.ReportErrorsCheck.AutoSize = True
        Me.ReportErrorsCheck.Location = New System.Drawing.Point(20, 90)
        Me.ReportErrorsCheck.Name = "cbShowGRDF"
        Me.ReportErrorsCheck.Size = New System.Drawing.Size(137, 17)
        Me.ReportErrorsCheck.TabIndex = 134
        Me.ReportErrorsCheck.Text = "Изменения в строке"
        Me.ReportErrorsCheck.UseVisualStyleBackColor = True
        '
        'ReportEqualCheck
        '
        Me.ReportEqualCheck.AutoSize = True
        Me.ReportEqualCheck.Location = New System.Drawing.Point(20, 36)
        Me.ReportEqualCheck.Name = "cbShowEA"
        Me.ReportEqualCheck.Size = New System.Drawing.Size(125, 17)
        Me.ReportEqualCheck.TabIndex = 132
        Me.ReportEqualCheck.Text = "Изменения в Е/А"
        Me.ReportEqualCheck.UseVisualStyleBackColor = True
        '
        'KeyDelimiterBox
        '
        Me.KeyDelimiterBox.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyDelimiterBox.FormattingEnabled = True
        Me.KeyDelimiterBox.Location = New System.Drawing.Point(200, 56)
        Me.KeyDelimiterBox.Name = "cbChartType"
        Me.KeyDelimiterBox.Size = New System.Drawing.Size(53, 24)
        Me.KeyDelimiterBox.TabIndex = 136
        '
        'lbChartType
        '
        Me.lbChartType.AutoSize = True
        Me.lbChartType.Location = New System.Drawing.Point(200, 37)
        Me.lbChartType.Name = "lbChartType"
        Me.lbChartType.Size = New System.Drawing.Size(90, 13)
        Me.lbChartType.TabIndex = 135
        Me.lbChartType.Text = "Тип диаграммы"
        '
        'ReportUnequalCheck
        '
        Me.ReportUnequalCheck.AutoSize = True
        Me.ReportUnequalCheck.Location = New System.Drawing.Point(20, 63)
        Me.ReportUnequalCheck.Name = "cbChartigStatus"
        Me.ReportUnequalCheck.Size = New System.Drawing.Size(137, 17)
        Me.ReportUnequalCheck.TabIndex = 133
        Me.ReportUnequalCheck.Text = "Изменения в строке"
        Me.ReportUnequalCheck.UseVisualStyleBackColor = True
        '
        '_targetLabel
        '
        Me._targetLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me._targetLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me._targetLabel.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._targetLabel.Location = New System.Drawing.Point(0, 0)
        Me._targetLabel.Name = "Label6"
        Me._targetLabel.Size = New System.Drawing.Size(346, 24)
        Me._targetLabel.TabIndex = 131
        Me._targetLabel.Text = "Показывать"
        Me._targetLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lbSelected)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.btnSendToPrevPeriod)
        Me.Panel6.Location = New System.Drawing.Point(222, 34)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(141, 123)
        Me.Panel6.TabIndex = 110
        '
        'lbSelected
        '
        Me.lbSelected.AutoSize = True
        Me.lbSelected.Location = New System.Drawing.Point(5, 85)
        Me.lbSelected.Name = "lbSelected"
        Me.lbSelected.Size = New System.Drawing.Size(0, 13)
        Me.lbSelected.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(141, 13)
        Me.Label8.TabIndex = 111
        Me.Label8.Text = "Отправить/Удалить у файла"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSendToPrevPeriod
        '
        Me.btnSendToPrevPeriod.AutoSize = True
        Me.btnSendToPrevPeriod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendToPrevPeriod.Location = New System.Drawing.Point(5, 28)
        Me.btnSendToPrevPeriod.Name = "btnSendToPrevPeriod"
        Me.btnSendToPrevPeriod.Size = New System.Drawing.Size(131, 42)
        Me.btnSendToPrevPeriod.TabIndex = 112
        Me.btnSendToPrevPeriod.Text = "вт. пер."
        Me.btnSendToPrevPeriod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSendToPrevPeriod.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.cbbSignOfRecord)
        Me.Panel2.Controls.Add(Me.lbSignOfRecord)
        Me.Panel2.Controls.Add(Me.Source2ConvertEmptyToNullCheck)
        Me.Panel2.Controls.Add(Me.lbLoserElements)
        Me.Panel2.Controls.Add(Me.HeaderLabel)
        Me.Panel2.Controls.Add(Me.ReportSource2OnlyCheck)
        Me.Panel2.Controls.Add(Me.pb_4)
        Me.Panel2.Location = New System.Drawing.Point(364, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(210, 153)
        Me.Panel2.TabIndex = 120
        '
        'cbbSignOfRecord
        '
        Me.cbbSignOfRecord.FormattingEnabled = True
        Me.cbbSignOfRecord.Location = New System.Drawing.Point(56, 142)
        Me.cbbSignOfRecord.Name = "cbbSignOfRecord"
        Me.cbbSignOfRecord.Size = New System.Drawing.Size(132, 21)
        Me.cbbSignOfRecord.TabIndex = 128
        Me.cbbSignOfRecord.Visible = False
        '
        'lbSignOfRecord
        '
        Me.lbSignOfRecord.AutoSize = True
        Me.lbSignOfRecord.Location = New System.Drawing.Point(17, 145)
        Me.lbSignOfRecord.Name = "lbSignOfRecord"
        Me.lbSignOfRecord.Size = New System.Drawing.Size(33, 13)
        Me.lbSignOfRecord.TabIndex = 126
        Me.lbSignOfRecord.Text = "None"
        Me.lbSignOfRecord.Visible = False
        '
        'Source2ConvertEmptyToNullCheck
        '
        Me.Source2ConvertEmptyToNullCheck.AutoSize = True
        Me.Source2ConvertEmptyToNullCheck.Location = New System.Drawing.Point(20, 120)
        Me.Source2ConvertEmptyToNullCheck.Name = "cbDisplayAll"
        Me.Source2ConvertEmptyToNullCheck.Size = New System.Drawing.Size(132, 17)
        Me.Source2ConvertEmptyToNullCheck.TabIndex = 124
        Me.Source2ConvertEmptyToNullCheck.Text = "Показать все строки"
        Me.Source2ConvertEmptyToNullCheck.UseVisualStyleBackColor = True
        '
        'lbLoserElements
        '
        Me.lbLoserElements.AutoSize = True
        Me.lbLoserElements.Location = New System.Drawing.Point(5, 75)
        Me.lbLoserElements.Name = "lbLoserElements"
        Me.lbLoserElements.Size = New System.Drawing.Size(43, 13)
        Me.lbLoserElements.TabIndex = 122
        Me.lbLoserElements.Text = "Строки"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.HeaderLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderLabel.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderLabel.Name = "lbProfitAndLoose"
        Me.HeaderLabel.Size = New System.Drawing.Size(208, 24)
        Me.HeaderLabel.TabIndex = 121
        Me.HeaderLabel.Text = "Прибыли и убытки"
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReportSource2OnlyCheck
        '
        Me.ReportSource2OnlyCheck.AutoSize = True
        Me.ReportSource2OnlyCheck.Location = New System.Drawing.Point(20, 97)
        Me.ReportSource2OnlyCheck.Name = "cbRemoveDefinitelyWithPrev"
        Me.ReportSource2OnlyCheck.Size = New System.Drawing.Size(164, 17)
        Me.ReportSource2OnlyCheck.TabIndex = 123
        Me.ReportSource2OnlyCheck.Text = "Убрать гарантированные"
        Me.ReportSource2OnlyCheck.UseVisualStyleBackColor = True
        '
        'pb_4
        '
        Me.pb_4.Location = New System.Drawing.Point(0, 35)
        Me.pb_4.Name = "pb_4"
        Me.pb_4.Size = New System.Drawing.Size(162, 32)
        Me.pb_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_4.TabIndex = 0
        Me.pb_4.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.cbbSignOfRec_B)
        Me.Panel3.Controls.Add(Me.lb)
        Me.Panel3.Controls.Add(Me.Source1ConvertEmptyToNullCheck)
        Me.Panel3.Controls.Add(Me.lbRemovedChanged)
        Me.Panel3.Controls.Add(Me.SummaryLabel)
        Me.Panel3.Controls.Add(Me.ReportSource1OnlyCheck)
        Me.Panel3.Controls.Add(Me.pb_3)
        Me.Panel3.Location = New System.Drawing.Point(10, 11)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(210, 153)
        Me.Panel3.TabIndex = 101
        '
        'cbbSignOfRec_B
        '
        Me.cbbSignOfRec_B.FormattingEnabled = True
        Me.cbbSignOfRec_B.Location = New System.Drawing.Point(56, 142)
        Me.cbbSignOfRec_B.Name = "cbbSignOfRec_B"
        Me.cbbSignOfRec_B.Size = New System.Drawing.Size(132, 21)
        Me.cbbSignOfRec_B.TabIndex = 109
        Me.cbbSignOfRec_B.Visible = False
        '
        'lb
        '
        Me.lb.AutoSize = True
        Me.lb.Location = New System.Drawing.Point(17, 145)
        Me.lb.Name = "lb"
        Me.lb.Size = New System.Drawing.Size(33, 13)
        Me.lb.TabIndex = 107
        Me.lb.Text = "None"
        Me.lb.Visible = False
        '
        'Source1ConvertEmptyToNullCheck
        '
        Me.Source1ConvertEmptyToNullCheck.AutoSize = True
        Me.Source1ConvertEmptyToNullCheck.Location = New System.Drawing.Point(20, 120)
        Me.Source1ConvertEmptyToNullCheck.Name = "cbRemoveDefinitelyChanged"
        Me.Source1ConvertEmptyToNullCheck.Size = New System.Drawing.Size(132, 17)
        Me.Source1ConvertEmptyToNullCheck.TabIndex = 105
        Me.Source1ConvertEmptyToNullCheck.Text = "Показать все строки"
        Me.Source1ConvertEmptyToNullCheck.UseVisualStyleBackColor = True
        '
        'lbRemovedChanged
        '
        Me.lbRemovedChanged.AutoSize = True
        Me.lbRemovedChanged.Location = New System.Drawing.Point(5, 75)
        Me.lbRemovedChanged.Name = "lbRemovedChanged"
        Me.lbRemovedChanged.Size = New System.Drawing.Size(43, 13)
        Me.lbRemovedChanged.TabIndex = 103
        Me.lbRemovedChanged.Text = "Строки"
        '
        'SummaryLabel
        '
        Me.SummaryLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SummaryLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SummaryLabel.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryLabel.Location = New System.Drawing.Point(0, 0)
        Me.SummaryLabel.Name = "lbRemovedDefongged"
        Me.SummaryLabel.Size = New System.Drawing.Size(208, 24)
        Me.SummaryLabel.TabIndex = 102
        Me.SummaryLabel.Text = "Изменения"
        Me.SummaryLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReportSource1OnlyCheck
        '
        Me.ReportSource1OnlyCheck.AutoSize = True
        Me.ReportSource1OnlyCheck.Location = New System.Drawing.Point(20, 97)
        Me.ReportSource1OnlyCheck.Name = "cbRemoveDefinitelyChenged"
        Me.ReportSource1OnlyCheck.Size = New System.Drawing.Size(164, 17)
        Me.ReportSource1OnlyCheck.TabIndex = 104
        Me.ReportSource1OnlyCheck.Text = "Убрать гарантированные"
        Me.ReportSource1OnlyCheck.UseVisualStyleBackColor = True
        '
        'pb_3
        '
        Me.pb_3.Location = New System.Drawing.Point(0, 35)
        Me.pb_3.Name = "pb_3"
        Me.pb_3.Size = New System.Drawing.Size(146, 32)
        Me.pb_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_3.TabIndex = 0
        Me.pb_3.TabStop = False
        '
        'button1
        '
        Me.button1.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button1.Location = New System.Drawing.Point(181, 6)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(165, 42)
        Me.button1.TabIndex = 151
        Me.button1.Text = "Выделить незначительное"
        Me.button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.button1.UseVisualStyleBackColor = True
        '
        '_detailSplitter
        '
        Me._detailSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me._detailSplitter.IsSplitterFixed = True
        Me._detailSplitter.Location = New System.Drawing.Point(598, 18)
        Me._detailSplitter.Name = "SplitContainer3"
        Me._detailSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_detailSplitter.Panel1
        '
        Me._detailSplitter.Panel1.AutoScroll = True
        Me._detailSplitter.Panel1.Controls.Add(Me.lbL1)
        Me._detailSplitter.Panel1.Controls.Add(Me.ItemProgress)
        Me._detailSplitter.Panel1.Controls.Add(Me.LogBox)
        Me._detailSplitter.Panel1.Controls.Add(Me.StatusLabel2)
        Me._detailSplitter.Panel1.Controls.Add(Me.lbStatusBarLines1)
        Me._detailSplitter.Panel1.Controls.Add(Me.OverallProgress)
        Me._detailSplitter.Panel1.Controls.Add(Me._detailStatusLabel)
        '
        '_detailSplitter.Panel2
        '
        Me._detailSplitter.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me._detailSplitter.Panel2.Controls.Add(Me.btncomp)
        Me._detailSplitter.Panel2.Controls.Add(Me.ActionButton)
        Me._detailSplitter.Size = New System.Drawing.Size(566, 343)
        Me._detailSplitter.SplitterDistance = 283
        Me._detailSplitter.TabIndex = 4
        '
        'lbL1
        '
        Me.lbL1.AutoSize = True
        Me.lbL1.Location = New System.Drawing.Point(10, 151)
        Me.lbL1.Name = "lbL1"
        Me.lbL1.Size = New System.Drawing.Size(82, 13)
        Me.lbL1.TabIndex = 206
        Me.lbL1.Text = "Предупреждение"
        '
        'ItemProgress
        '
        Me.ItemProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemProgress.Location = New System.Drawing.Point(13, 60)
        Me.ItemProgress.Name = "ProgressBar2"
        Me.ItemProgress.Size = New System.Drawing.Size(285, 24)
        Me.ItemProgress.TabIndex = 203
        '
        'LogBox
        '
        Me.LogBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogBox.BackColor = System.Drawing.SystemColors.Info
        Me.LogBox.Location = New System.Drawing.Point(13, 174)
        Me.LogBox.Multiline = True
        Me.LogBox.Name = "stsComp"
        Me.LogBox.ReadOnly = True
        Me.LogBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LogBox.Size = New System.Drawing.Size(528, 94)
        Me.LogBox.TabIndex = 207
        '
        'StatusLabel2
        '
        Me.StatusLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel2.Location = New System.Drawing.Point(10, 37)
        Me.StatusLabel2.Name = "lbStatusBarCaption"
        Me.StatusLabel2.Size = New System.Drawing.Size(531, 13)
        Me.StatusLabel2.TabIndex = 202
        Me.StatusLabel2.Text = "1 База данных"
        '
        'lbStatusBarLines1
        '
        Me.lbStatusBarLines1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbStatusBarLines1.Location = New System.Drawing.Point(10, 94)
        Me.lbStatusBarLines1.Name = "lbStatusBarLines1"
        Me.lbStatusBarLines1.Size = New System.Drawing.Size(531, 13)
        Me.lbStatusBarLines1.TabIndex = 204
        Me.lbStatusBarLines1.Text = "0 Строк совпадают"
        '
        'OverallProgress
        '
        Me.OverallProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OverallProgress.Location = New System.Drawing.Point(13, 117)
        Me.OverallProgress.Name = "ProgressBar1"
        Me.OverallProgress.Size = New System.Drawing.Size(528, 24)
        Me.OverallProgress.TabIndex = 205
        '
        '_detailStatusLabel
        '
        Me._detailStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me._detailStatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me._detailStatusLabel.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._detailStatusLabel.Location = New System.Drawing.Point(0, 0)
        Me._detailStatusLabel.Name = "lbStatusBarLines2"
        Me._detailStatusLabel.Size = New System.Drawing.Size(566, 24)
        Me._detailStatusLabel.TabIndex = 201
        Me._detailStatusLabel.Text = "Сравнения"
        Me._detailStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btncomp
        '
        Me.btncomp.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncomp.Location = New System.Drawing.Point(181, 6)
        Me.btncomp.Name = "btncomp"
        Me.btncomp.Size = New System.Drawing.Size(165, 42)
        Me.btncomp.TabIndex = 221
        Me.btncomp.Text = "Отмена"
        Me.btncomp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btncomp.UseVisualStyleBackColor = True
        '
        'ActionButton
        '
        Me.ActionButton.Font = New System.Drawing.Font(Global.My.Resources.Resources.GlobalFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionButton.Location = New System.Drawing.Point(10, 6)
        Me.ActionButton.Name = "button2"
        Me.ActionButton.Size = New System.Drawing.Size(165, 42)
        Me.ActionButton.TabIndex = 220
        Me.ActionButton.Text = "Сравнить"
        Me.ActionButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'ucCompareResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me._detailSplitter)
        Me.Controls.Add(Me._mainSplitter)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "ucCompareResults"
        Me.Size = New System.Drawing.Size(970, 589)
        Me.Panel4.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.ResultChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me._mainSplitter.Panel1.ResumeLayout(False)
        Me._mainSplitter.Panel2.ResumeLayout(False)
        CType(Me._mainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me._mainSplitter.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.pb_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.pb_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me._detailSplitter.Panel1.ResumeLayout(False)
        Me._detailSplitter.Panel1.PerformLayout()
        Me._detailSplitter.Panel2.ResumeLayout(False)
        CType(Me._detailSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me._detailSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnGetDabasetA As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lbChartType As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lbSelected As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSendToPrevPeriod As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cbbSignOfRecord As System.Windows.Forms.ComboBox
    Friend WithEvents lbSignOfRecord As System.Windows.Forms.Label
    Friend WithEvents lbLoserElements As System.Windows.Forms.Label
    Friend WithEvents pb_4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cbbSignOfRec_B As System.Windows.Forms.ComboBox
    Friend WithEvents lb As System.Windows.Forms.Label
    Friend WithEvents lbRemovedChanged As System.Windows.Forms.Label
    Friend WithEvents pb_3 As System.Windows.Forms.PictureBox
    Friend WithEvents button1 As System.Windows.Forms.Button
    Friend WithEvents lbL1 As System.Windows.Forms.Label
    Friend WithEvents lbStatusBarLines1 As System.Windows.Forms.Label
    Friend WithEvents btncomp As System.Windows.Forms.Button

End Class
End Namespace
