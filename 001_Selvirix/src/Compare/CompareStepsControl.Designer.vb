Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompareStepsControl))
        Me.MainSplit = New System.Windows.Forms.SplitContainer
        Me.DataPanel = New System.Windows.Forms.Panel
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.HintLabel = New System.Windows.Forms.Label
        Me.LeftStatusIcon = New System.Windows.Forms.PictureBox
        Me.RightStatusIcon = New System.Windows.Forms.PictureBox
        Me.LeftHeaderLabel = New System.Windows.Forms.Label
        Me.ContentTextBox = New System.Windows.Forms.TextBox
        Me.InstructionsLabel = New System.Windows.Forms.Label
        Me.StartPictureBox = New System.Windows.Forms.PictureBox
        Me.GutterPanel = New System.Windows.Forms.Panel
        Me.HeaderPictureBox = New System.Windows.Forms.PictureBox
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.BackButton = New System.Windows.Forms.Button
        Me.StartStepButton = New System.Windows.Forms.Button
        Me.DataSource1Button = New System.Windows.Forms.Button
        Me.DataSource2Button = New System.Windows.Forms.Button
        Me.MapDataButton = New System.Windows.Forms.Button
        Me.CompareDataButton = New System.Windows.Forms.Button
        Me.ViewResultsButton = New System.Windows.Forms.Button
        Me.NextButton = New System.Windows.Forms.Button
        Me.StatusBox = New System.Windows.Forms.TextBox
        Me.CompareDataErrorProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.StepToolTip = New System.Windows.Forms.ToolTip(Me._components)
        CType(Me.MainSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplit.Panel1.SuspendLayout()
        Me.MainSplit.Panel2.SuspendLayout()
        Me.MainSplit.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        CType(Me.LeftStatusIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightStatusIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GutterPanel.SuspendLayout()
        CType(Me.HeaderPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompareDataErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainSplit
        '
        Me.MainSplit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.MainSplit.Location = New System.Drawing.Point(0, 0)
        Me.MainSplit.Name = "MainSplit"
        Me.MainSplit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MainSplit.Panel1
        '
        Me.MainSplit.Panel1.Controls.Add(Me.DataPanel)
        Me.MainSplit.Panel1.Controls.Add(Me.ContentPanel)
        Me.MainSplit.Panel1.Controls.Add(Me.GutterPanel)
        '
        'MainSplit.Panel2
        '
        Me.MainSplit.Panel2.Controls.Add(Me.CaptionLabel)
        Me.MainSplit.Panel2.Controls.Add(Me.BackButton)
        Me.MainSplit.Panel2.Controls.Add(Me.StartStepButton)
        Me.MainSplit.Panel2.Controls.Add(Me.DataSource1Button)
        Me.MainSplit.Panel2.Controls.Add(Me.DataSource2Button)
        Me.MainSplit.Panel2.Controls.Add(Me.MapDataButton)
        Me.MainSplit.Panel2.Controls.Add(Me.CompareDataButton)
        Me.MainSplit.Panel2.Controls.Add(Me.ViewResultsButton)
        Me.MainSplit.Panel2.Controls.Add(Me.NextButton)
        Me.MainSplit.Panel2.Controls.Add(Me.StatusBox)
        Me.MainSplit.Panel2MinSize = 50
        Me.MainSplit.Size = New System.Drawing.Size(803, 403)
        Me.MainSplit.SplitterDistance = 319
        Me.MainSplit.TabIndex = 2
        '
        'DataPanel
        '
        Me.DataPanel.Location = New System.Drawing.Point(109, 206)
        Me.DataPanel.Name = "DataPanel"
        Me.DataPanel.Size = New System.Drawing.Size(437, 126)
        Me.DataPanel.TabIndex = 103
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.Controls.Add(Me.FooterPanel)
        Me.ContentPanel.Controls.Add(Me.ContentTextBox)
        Me.ContentPanel.Controls.Add(Me.InstructionsLabel)
        Me.ContentPanel.Controls.Add(Me.StartPictureBox)
        Me.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentPanel.Size = New System.Drawing.Size(412, 263)
        Me.ContentPanel.TabIndex = 1
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.InfoLabel)
        Me.FooterPanel.Controls.Add(Me.HintLabel)
        Me.FooterPanel.Controls.Add(Me.LeftStatusIcon)
        Me.FooterPanel.Controls.Add(Me.RightStatusIcon)
        Me.FooterPanel.Controls.Add(Me.LeftHeaderLabel)
        Me.FooterPanel.Location = New System.Drawing.Point(10, 140)
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterPanel.Size = New System.Drawing.Size(241, 81)
        Me.FooterPanel.TabIndex = 11
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.Location = New System.Drawing.Point(37, 54)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(209, 17)
        Me.InfoLabel.TabIndex = 16
        Me.InfoLabel.Text = "Tables will be ignored in Single User"
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.Location = New System.Drawing.Point(37, 30)
        Me.HintLabel.Name = "HintLabel"
        Me.HintLabel.Size = New System.Drawing.Size(180, 17)
        Me.HintLabel.TabIndex = 15
        Me.HintLabel.Text = "Views will be ignored in Both"
        '
        'LeftStatusIcon
        '
        Me.LeftStatusIcon.Location = New System.Drawing.Point(13, 54)
        Me.LeftStatusIcon.Name = "LeftStatusIcon"
        Me.LeftStatusIcon.Size = New System.Drawing.Size(18, 18)
        Me.LeftStatusIcon.TabIndex = 13
        Me.LeftStatusIcon.TabStop = False
        '
        'RightStatusIcon
        '
        Me.RightStatusIcon.Location = New System.Drawing.Point(13, 29)
        Me.RightStatusIcon.Name = "RightStatusIcon"
        Me.RightStatusIcon.Size = New System.Drawing.Size(18, 18)
        Me.RightStatusIcon.TabIndex = 12
        Me.RightStatusIcon.TabStop = False
        '
        'LeftHeaderLabel
        '
        Me.LeftHeaderLabel.AutoSize = True
        Me.LeftHeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LeftHeaderLabel.Location = New System.Drawing.Point(0, 3)
        Me.LeftHeaderLabel.Name = "LeftHeaderLabel"
        Me.LeftHeaderLabel.Size = New System.Drawing.Size(68, 17)
        Me.LeftHeaderLabel.TabIndex = 10
        Me.LeftHeaderLabel.Text = "Related"
        '
        'ContentTextBox
        '
        Me.ContentTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContentTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ContentTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentTextBox.Location = New System.Drawing.Point(23, 71)
        Me.ContentTextBox.Multiline = True
        Me.ContentTextBox.Name = "ContentTextBox"
        Me.ContentTextBox.ReadOnly = True
        Me.ContentTextBox.Size = New System.Drawing.Size(377, 56)
        Me.ContentTextBox.TabIndex = 10
        '
        'InstructionsLabel
        '
        Me.InstructionsLabel.AutoSize = True
        Me.InstructionsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstructionsLabel.Location = New System.Drawing.Point(10, 51)
        Me.InstructionsLabel.Name = "InstructionsLabel"
        Me.InstructionsLabel.Size = New System.Drawing.Size(92, 17)
        Me.InstructionsLabel.TabIndex = 1
        Me.InstructionsLabel.Text = "Procedures"
        '
        'StartPictureBox
        '
        Me.StartPictureBox.Location = New System.Drawing.Point(13, 6)
        Me.StartPictureBox.Name = "StartPictureBox"
        Me.StartPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.StartPictureBox.TabIndex = 0
        Me.StartPictureBox.TabStop = False
        '
        'GutterPanel
        '
        Me.GutterPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GutterPanel.Controls.Add(Me.HeaderPictureBox)
        Me.GutterPanel.Controls.Add(Me.HeaderLabel)
        Me.GutterPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.GutterPanel.Location = New System.Drawing.Point(0, 0)
        Me.GutterPanel.Name = "GutterPanel"
        Me.GutterPanel.Size = New System.Drawing.Size(801, 40)
        Me.GutterPanel.TabIndex = 102
        '
        'HeaderPictureBox
        '
        Me.HeaderPictureBox.Location = New System.Drawing.Point(13, 3)
        Me.HeaderPictureBox.Name = "HeaderPictureBox"
        Me.HeaderPictureBox.Size = New System.Drawing.Size(32, 32)
        Me.HeaderPictureBox.TabIndex = 1
        Me.HeaderPictureBox.TabStop = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(51, 6)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(83, 26)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = "Config"
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionLabel.Location = New System.Drawing.Point(60, 50)
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.CaptionLabel.Size = New System.Drawing.Size(37, 17)
        Me.CaptionLabel.TabIndex = 22
        Me.CaptionLabel.Text = "Users"
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BackButton
        '
        Me.BackButton.BackColor = System.Drawing.Color.Transparent
        Me.BackButton.FlatAppearance.BorderSize = 0
        Me.BackButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackButton.Image = CType(resources.GetObject("BackButton.Image"), System.Drawing.Image)
        Me.BackButton.Location = New System.Drawing.Point(10, 11)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(32, 32)
        Me.BackButton.TabIndex = 5
        Me.BackButton.UseVisualStyleBackColor = False
        '
        'StartStepButton
        '
        Me.StartStepButton.BackColor = System.Drawing.Color.Transparent
        Me.StartStepButton.FlatAppearance.BorderSize = 0
        Me.StartStepButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StartStepButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StartStepButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StartStepButton.Image = Global.My.Resources.Resources.application_32
        Me.StartStepButton.Location = New System.Drawing.Point(60, 11)
        Me.StartStepButton.Name = "StartStepButton"
        Me.StartStepButton.Size = New System.Drawing.Size(32, 32)
        Me.StartStepButton.TabIndex = 6
        Me.StartStepButton.TabStop = False
        Me.StartStepButton.UseVisualStyleBackColor = False
        '
        'DataSource1Button
        '
        Me.DataSource1Button.BackColor = System.Drawing.Color.Transparent
        Me.DataSource1Button.FlatAppearance.BorderSize = 0
        Me.DataSource1Button.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DataSource1Button.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DataSource1Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DataSource1Button.Image = Global.My.Resources.Resources.application_32
        Me.DataSource1Button.Location = New System.Drawing.Point(110, 11)
        Me.DataSource1Button.Name = "DataSource1Button"
        Me.DataSource1Button.Size = New System.Drawing.Size(32, 32)
        Me.DataSource1Button.TabIndex = 7
        Me.DataSource1Button.TabStop = False
        Me.DataSource1Button.UseVisualStyleBackColor = False
        '
        'DataSource2Button
        '
        Me.DataSource2Button.BackColor = System.Drawing.Color.Transparent
        Me.DataSource2Button.FlatAppearance.BorderSize = 0
        Me.DataSource2Button.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DataSource2Button.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DataSource2Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DataSource2Button.Image = Global.My.Resources.Resources.application_32
        Me.DataSource2Button.Location = New System.Drawing.Point(160, 11)
        Me.DataSource2Button.Name = "DataSource2Button"
        Me.DataSource2Button.Size = New System.Drawing.Size(32, 32)
        Me.DataSource2Button.TabIndex = 8
        Me.DataSource2Button.TabStop = False
        Me.DataSource2Button.UseVisualStyleBackColor = False
        '
        'MapDataButton
        '
        Me.MapDataButton.BackColor = System.Drawing.Color.Transparent
        Me.MapDataButton.FlatAppearance.BorderSize = 0
        Me.MapDataButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MapDataButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MapDataButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MapDataButton.Image = Global.My.Resources.Resources.application_32
        Me.MapDataButton.Location = New System.Drawing.Point(210, 11)
        Me.MapDataButton.Name = "MapDataButton"
        Me.MapDataButton.Size = New System.Drawing.Size(32, 32)
        Me.MapDataButton.TabIndex = 9
        Me.MapDataButton.TabStop = False
        Me.MapDataButton.UseVisualStyleBackColor = False
        '
        'CompareDataButton
        '
        Me.CompareDataButton.BackColor = System.Drawing.Color.Transparent
        Me.CompareDataButton.FlatAppearance.BorderSize = 0
        Me.CompareDataButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CompareDataButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CompareDataButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CompareDataButton.Image = Global.My.Resources.Resources.application_32
        Me.CompareDataButton.Location = New System.Drawing.Point(260, 11)
        Me.CompareDataButton.Name = "CompareDataButton"
        Me.CompareDataButton.Size = New System.Drawing.Size(32, 32)
        Me.CompareDataButton.TabIndex = 10
        Me.CompareDataButton.TabStop = False
        Me.CompareDataButton.UseVisualStyleBackColor = False
        '
        'ViewResultsButton
        '
        Me.ViewResultsButton.BackColor = System.Drawing.Color.Transparent
        Me.ViewResultsButton.FlatAppearance.BorderSize = 0
        Me.ViewResultsButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ViewResultsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ViewResultsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ViewResultsButton.Image = Global.My.Resources.Resources.application_32
        Me.ViewResultsButton.Location = New System.Drawing.Point(310, 11)
        Me.ViewResultsButton.Name = "ViewResultsButton"
        Me.ViewResultsButton.Size = New System.Drawing.Size(32, 32)
        Me.ViewResultsButton.TabIndex = 11
        Me.ViewResultsButton.TabStop = False
        Me.ViewResultsButton.UseVisualStyleBackColor = False
        '
        'NextButton
        '
        Me.NextButton.BackColor = System.Drawing.Color.Transparent
        Me.NextButton.FlatAppearance.BorderSize = 0
        Me.NextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NextButton.Image = CType(resources.GetObject("ExportButton.Image"), System.Drawing.Image)
        Me.NextButton.Location = New System.Drawing.Point(360, 11)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(32, 32)
        Me.NextButton.TabIndex = 12
        Me.NextButton.UseVisualStyleBackColor = False
        '
        'StatusBox
        '
        Me.StatusBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusBox.BackColor = System.Drawing.Color.LightYellow
        Me.StatusBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StatusBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBox.ForeColor = System.Drawing.Color.Maroon
        Me.StatusBox.Location = New System.Drawing.Point(413, 0)
        Me.StatusBox.Multiline = True
        Me.StatusBox.Name = "StatusBox"
        Me.StatusBox.ReadOnly = True
        Me.StatusBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StatusBox.Size = New System.Drawing.Size(388, 78)
        Me.StatusBox.TabIndex = 21
        Me.StatusBox.Visible = False
        '
        'CompareDataErrorProvider
        '
        Me.CompareDataErrorProvider.ContainerControl = Me
        '
        'CompareStepsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainSplit)
        Me.Name = "CompareStepsControl"
        Me.Size = New System.Drawing.Size(803, 403)
        Me.MainSplit.Panel1.ResumeLayout(False)
        Me.MainSplit.Panel2.ResumeLayout(False)
        Me.MainSplit.Panel2.PerformLayout()
        CType(Me.MainSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplit.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        CType(Me.LeftStatusIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightStatusIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GutterPanel.ResumeLayout(False)
        Me.GutterPanel.PerformLayout()
        CType(Me.HeaderPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompareDataErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
