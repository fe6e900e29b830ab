Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OptionsSplit = New System.Windows.Forms.SplitContainer()
        Me.SixthOptionRadio = New System.Windows.Forms.RadioButton()
        Me.FifthOptionRadio = New System.Windows.Forms.RadioButton()
        Me.FourthOptionRadio = New System.Windows.Forms.RadioButton()
        Me.CompareRadio = New System.Windows.Forms.RadioButton()
        Me.DataExplorerRadio = New System.Windows.Forms.RadioButton()
        Me.GeneralRadio = New System.Windows.Forms.RadioButton()
        Me.PropertiesPanel = New System.Windows.Forms.Panel()
        Me.OptionsGrid = New System.Windows.Forms.PropertyGrid()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.GroupLabel = New System.Windows.Forms.Label()
        Me.GroupPicture = New System.Windows.Forms.PictureBox()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ResetAllButton = New System.Windows.Forms.Button()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder()
        CType(Me.OptionsSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsSplit.Panel1.SuspendLayout()
        Me.OptionsSplit.Panel2.SuspendLayout()
        Me.OptionsSplit.SuspendLayout()
        Me.PropertiesPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.GroupPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OptionsSplit
        '
        Me.OptionsSplit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionsSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.OptionsSplit.IsSplitterFixed = True
        Me.OptionsSplit.Location = New System.Drawing.Point(0, 0)
        Me.OptionsSplit.Name = "OptionsSplit"
        '
        'OptionsSplit.Panel1
        '
        Me.OptionsSplit.Panel1.Controls.Add(Me.SixthOptionRadio)
        Me.OptionsSplit.Panel1.Controls.Add(Me.FifthOptionRadio)
        Me.OptionsSplit.Panel1.Controls.Add(Me.FourthOptionRadio)
        Me.OptionsSplit.Panel1.Controls.Add(Me.CompareRadio)
        Me.OptionsSplit.Panel1.Controls.Add(Me.DataExplorerRadio)
        Me.OptionsSplit.Panel1.Controls.Add(Me.GeneralRadio)
        '
        'OptionsSplit.Panel2
        '
        Me.OptionsSplit.Panel2.Controls.Add(Me.PropertiesPanel)
        Me.OptionsSplit.Panel2.Controls.Add(Me.HeaderPanel)
        Me.OptionsSplit.Panel2.Controls.Add(Me.ButtonPanel)
        Me.OptionsSplit.Size = New System.Drawing.Size(498, 396)
        Me.OptionsSplit.SplitterDistance = 125
        Me.OptionsSplit.TabIndex = 0
        '
        'SixthOptionRadio
        '
        Me.SixthOptionRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.SixthOptionRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.SixthOptionRadio.FlatAppearance.BorderSize = 0
        Me.SixthOptionRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.SixthOptionRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkOrange
        Me.SixthOptionRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Wheat
        Me.SixthOptionRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SixthOptionRadio.Location = New System.Drawing.Point(0, 150)
        Me.SixthOptionRadio.Name = "SixthOptionRadio"
        Me.SixthOptionRadio.Size = New System.Drawing.Size(123, 30)
        Me.SixthOptionRadio.TabIndex = 6
        Me.SixthOptionRadio.TabStop = True
        Me.SixthOptionRadio.Text = "SixthOptionRadio"
        Me.SixthOptionRadio.UseVisualStyleBackColor = True
        Me.SixthOptionRadio.Visible = False
        '
        'FifthOptionRadio
        '
        Me.FifthOptionRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.FifthOptionRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.FifthOptionRadio.FlatAppearance.BorderSize = 0
        Me.FifthOptionRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.FifthOptionRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkOrange
        Me.FifthOptionRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Wheat
        Me.FifthOptionRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FifthOptionRadio.Location = New System.Drawing.Point(0, 120)
        Me.FifthOptionRadio.Name = "FifthOptionRadio"
        Me.FifthOptionRadio.Size = New System.Drawing.Size(123, 30)
        Me.FifthOptionRadio.TabIndex = 5
        Me.FifthOptionRadio.TabStop = True
        Me.FifthOptionRadio.Text = "FifthOptionRadio"
        Me.FifthOptionRadio.UseVisualStyleBackColor = True
        Me.FifthOptionRadio.Visible = False
        '
        'FourthOptionRadio
        '
        Me.FourthOptionRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.FourthOptionRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.FourthOptionRadio.FlatAppearance.BorderSize = 0
        Me.FourthOptionRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.FourthOptionRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkOrange
        Me.FourthOptionRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Wheat
        Me.FourthOptionRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FourthOptionRadio.Location = New System.Drawing.Point(0, 90)
        Me.FourthOptionRadio.Name = "FourthOptionRadio"
        Me.FourthOptionRadio.Size = New System.Drawing.Size(123, 30)
        Me.FourthOptionRadio.TabIndex = 4
        Me.FourthOptionRadio.TabStop = True
        Me.FourthOptionRadio.Text = "FourthOptionRadio"
        Me.FourthOptionRadio.UseVisualStyleBackColor = True
        Me.FourthOptionRadio.Visible = False
        '
        'CompareRadio
        '
        Me.CompareRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.CompareRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.CompareRadio.FlatAppearance.BorderSize = 0
        Me.CompareRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.CompareRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkOrange
        Me.CompareRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Wheat
        Me.CompareRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CompareRadio.Location = New System.Drawing.Point(0, 60)
        Me.CompareRadio.Name = "CompareRadio"
        Me.CompareRadio.Size = New System.Drawing.Size(123, 30)
        Me.CompareRadio.TabIndex = 3
        Me.CompareRadio.TabStop = True
        Me.CompareRadio.Text = STR_OPTIONSFORM_TAB2
        Me.CompareRadio.UseVisualStyleBackColor = True
        '
        'DataExplorerRadio
        '
        Me.DataExplorerRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.DataExplorerRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataExplorerRadio.FlatAppearance.BorderSize = 0
        Me.DataExplorerRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.DataExplorerRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkOrange
        Me.DataExplorerRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Wheat
        Me.DataExplorerRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DataExplorerRadio.Location = New System.Drawing.Point(0, 30)
        Me.DataExplorerRadio.Name = "DataExplorerRadio"
        Me.DataExplorerRadio.Size = New System.Drawing.Size(123, 30)
        Me.DataExplorerRadio.TabIndex = 2
        Me.DataExplorerRadio.TabStop = True
        Me.DataExplorerRadio.Text = "Data Explorer"
        Me.DataExplorerRadio.UseVisualStyleBackColor = True
        '
        'GeneralRadio
        '
        Me.GeneralRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.GeneralRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.GeneralRadio.FlatAppearance.BorderSize = 0
        Me.GeneralRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.GeneralRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkOrange
        Me.GeneralRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Wheat
        Me.GeneralRadio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GeneralRadio.Location = New System.Drawing.Point(0, 0)
        Me.GeneralRadio.Name = "GeneralRadio"
        Me.GeneralRadio.Size = New System.Drawing.Size(123, 30)
        Me.GeneralRadio.TabIndex = 1
        Me.GeneralRadio.TabStop = True
        Me.GeneralRadio.Text = STR_OPTIONSFORM_TAB1
        Me.GeneralRadio.UseVisualStyleBackColor = True
        '
        'PropertiesPanel
        '
        Me.PropertiesPanel.Controls.Add(Me.OptionsGrid)
        Me.PropertiesPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertiesPanel.Location = New System.Drawing.Point(0, 45)
        Me.PropertiesPanel.Name = "PropertiesPanel"
        Me.PropertiesPanel.Size = New System.Drawing.Size(367, 302)
        Me.PropertiesPanel.TabIndex = 1
        '
        'OptionsGrid
        '
        Me.OptionsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsGrid.Location = New System.Drawing.Point(10, 0)
        Me.OptionsGrid.Name = "OptionsGrid"
        Me.OptionsGrid.Size = New System.Drawing.Size(345, 302)
        Me.OptionsGrid.TabIndex = 0
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.GroupLabel)
        Me.HeaderPanel.Controls.Add(Me.GroupPicture)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(367, 45)
        Me.HeaderPanel.TabIndex = 2
        '
        'GroupLabel
        '
        Me.GroupLabel.AutoSize = True
        Me.GroupLabel.Font = New System.Drawing.Font(myFontName, 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupLabel.Location = New System.Drawing.Point(48, 9)
        Me.GroupLabel.Name = "GroupLabel"
        Me.GroupLabel.Size = New System.Drawing.Size(75, 24)
        Me.GroupLabel.TabIndex = 1
        Me.GroupLabel.Text = STR_OPTIONSFORM_TITLE
        '
        'GroupPicture
        '
        Me.GroupPicture.Location = New System.Drawing.Point(10, 7)
        Me.GroupPicture.Name = "GroupPicture"
        Me.GroupPicture.Size = New System.Drawing.Size(32, 32)
        Me.GroupPicture.TabIndex = 0
        Me.GroupPicture.TabStop = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.ResetAllButton)
        Me.ButtonPanel.Controls.Add(Me.ResetButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 347)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(367, 47)
        Me.ButtonPanel.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(290, 14)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(65, 23)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ResetAllButton
        '
        Me.ResetAllButton.Location = New System.Drawing.Point(90, 14)
        Me.ResetAllButton.Name = "ResetAllButton"
        Me.ResetAllButton.Size = New System.Drawing.Size(65, 23)
        Me.ResetAllButton.TabIndex = 1
        Me.ResetAllButton.Text = "Reset All"
        Me.ResetAllButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(10, 14)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(65, 23)
        Me.ResetButton.TabIndex = 0
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'CommandHolder
        '
        Me.CommandHolder.Owner = Me
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(498, 396)
        Me.Controls.Add(Me.OptionsSplit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(400, 100)
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = STR_OPTIONSFORM_TITLE
        Me.OptionsSplit.Panel1.ResumeLayout(False)
        Me.OptionsSplit.Panel2.ResumeLayout(False)
        CType(Me.OptionsSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsSplit.ResumeLayout(False)
        Me.PropertiesPanel.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.GroupPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OptionsSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertiesPanel As System.Windows.Forms.Panel
    Friend WithEvents OptionsGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ResetAllButton As System.Windows.Forms.Button
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupLabel As System.Windows.Forms.Label
    Friend WithEvents GroupPicture As System.Windows.Forms.PictureBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SixthOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FifthOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FourthOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CompareRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DataExplorerRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GeneralRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
End Class
End Namespace
