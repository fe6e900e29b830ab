Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonPanel = New System.Windows.Forms.TableLayoutPanel
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelCommandButton = New System.Windows.Forms.Button
        Me.ExportIcon = New System.Windows.Forms.PictureBox
        Me.ExportTitleLabel = New System.Windows.Forms.Label
        Me.GridOptionsGroup = New System.Windows.Forms.GroupBox
        Me.VisibleRowsColsOption = New System.Windows.Forms.RadioButton
        Me.SelectedRowsOption = New System.Windows.Forms.RadioButton
        Me.AllDataOption = New System.Windows.Forms.RadioButton
        Me.ExportingLabel = New System.Windows.Forms.Label
        Me.FormatOptionsGroup = New System.Windows.Forms.GroupBox
        Me.IncludeHeadersCheck = New System.Windows.Forms.CheckBox
        Me.IncludeFreezingCheck = New System.Windows.Forms.CheckBox
        Me.AsDisplayedCheck = New System.Windows.Forms.CheckBox
        Me.DelimiterOptionsGroup = New System.Windows.Forms.GroupBox
        Me.CustomDelimiterBox = New System.Windows.Forms.TextBox
        Me.CustomDelimiterOption = New System.Windows.Forms.RadioButton
        Me.TabDelimiterOption = New System.Windows.Forms.RadioButton
        Me.CommaDelimiterOption = New System.Windows.Forms.RadioButton
        Me.EncodingGroup = New System.Windows.Forms.GroupBox
        Me.EnableEncodingCheck = New System.Windows.Forms.CheckBox
        Me.EncodingCombo = New System.Windows.Forms.ComboBox
        Me.XmlWriteModeGroup = New System.Windows.Forms.GroupBox
        Me.XmlDiffGramOption = New System.Windows.Forms.RadioButton
        Me.XmlWriteSchemaOption = New System.Windows.Forms.RadioButton
        Me.XmlIgnoreSchemaOption = New System.Windows.Forms.RadioButton
        Me.XmlNamesGroup = New System.Windows.Forms.GroupBox
        Me.XmlTableNameBox = New System.Windows.Forms.TextBox
        Me.XmlTableNameLabel = New System.Windows.Forms.Label
        Me.ButtonPanel.SuspendLayout()
        CType(Me.ExportIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridOptionsGroup.SuspendLayout()
        Me.FormatOptionsGroup.SuspendLayout()
        Me.DelimiterOptionsGroup.SuspendLayout()
        Me.EncodingGroup.SuspendLayout()
        Me.XmlWriteModeGroup.SuspendLayout()
        Me.XmlNamesGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPanel.ColumnCount = 2
        Me.ButtonPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonPanel.Controls.Add(Me.OkButton, 0, 0)
        Me.ButtonPanel.Controls.Add(Me.CancelCommandButton, 1, 0)
        Me.ButtonPanel.Location = New System.Drawing.Point(116, 397)
        Me.ButtonPanel.Name = "TableLayoutPanel1"
        Me.ButtonPanel.RowCount = 1
        Me.ButtonPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonPanel.Size = New System.Drawing.Size(146, 29)
        Me.ButtonPanel.TabIndex = 520
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.Location = New System.Drawing.Point(3, 3)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(67, 23)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "Export"
        '
        'CancelCommandButton
        '
        Me.CancelCommandButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelCommandButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelCommandButton.Location = New System.Drawing.Point(76, 3)
        Me.CancelCommandButton.Name = "btnCancel"
        Me.CancelCommandButton.Size = New System.Drawing.Size(67, 23)
        Me.CancelCommandButton.TabIndex = 2
        Me.CancelCommandButton.Text = "Cancel"
        '
        'ExportIcon
        '
        Me.ExportIcon.Location = New System.Drawing.Point(12, 12)
        Me.ExportIcon.Name = "picExport"
        Me.ExportIcon.Size = New System.Drawing.Size(32, 32)
        Me.ExportIcon.TabIndex = 1
        Me.ExportIcon.TabStop = False
        '
        'ExportTitleLabel
        '
        Me.ExportTitleLabel.AutoSize = True
        Me.ExportTitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportTitleLabel.Location = New System.Drawing.Point(59, 18)
        Me.ExportTitleLabel.Name = "lblExportData"
        Me.ExportTitleLabel.Size = New System.Drawing.Size(94, 20)
        Me.ExportTitleLabel.TabIndex = 2
        Me.ExportTitleLabel.Text = "Export Data"
        '
        'GridOptionsGroup
        '
        Me.GridOptionsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridOptionsGroup.Controls.Add(Me.VisibleRowsColsOption)
        Me.GridOptionsGroup.Controls.Add(Me.SelectedRowsOption)
        Me.GridOptionsGroup.Controls.Add(Me.AllDataOption)
        Me.GridOptionsGroup.Location = New System.Drawing.Point(12, 59)
        Me.GridOptionsGroup.Name = "gbGridOptions"
        Me.GridOptionsGroup.Size = New System.Drawing.Size(244, 99)
        Me.GridOptionsGroup.TabIndex = 10
        Me.GridOptionsGroup.TabStop = False
        Me.GridOptionsGroup.Text = StringLookup.GetString(4980)
        '
        'VisibleRowsColsOption
        '
        Me.VisibleRowsColsOption.AutoSize = True
        Me.VisibleRowsColsOption.Location = New System.Drawing.Point(6, 65)
        Me.VisibleRowsColsOption.Name = "optVisibleRowsCols"
        Me.VisibleRowsColsOption.Size = New System.Drawing.Size(173, 17)
        Me.VisibleRowsColsOption.TabIndex = 230
        Me.VisibleRowsColsOption.Text = "Visible rows and columns only"
        Me.VisibleRowsColsOption.UseVisualStyleBackColor = True
        '
        'SelectedRowsOption
        '
        Me.SelectedRowsOption.AutoSize = True
        Me.SelectedRowsOption.Location = New System.Drawing.Point(6, 42)
        Me.SelectedRowsOption.Name = "optSelectedRows"
        Me.SelectedRowsOption.Size = New System.Drawing.Size(121, 17)
        Me.SelectedRowsOption.TabIndex = 220
        Me.SelectedRowsOption.Text = "Selected rows only"
        Me.SelectedRowsOption.UseVisualStyleBackColor = True
        '
        'AllDataOption
        '
        Me.AllDataOption.AutoSize = True
        Me.AllDataOption.Checked = True
        Me.AllDataOption.Location = New System.Drawing.Point(6, 19)
        Me.AllDataOption.Name = "optAllData"
        Me.AllDataOption.Size = New System.Drawing.Size(62, 17)
        Me.AllDataOption.TabIndex = 210
        Me.AllDataOption.TabStop = True
        Me.AllDataOption.Text = "All data"
        Me.AllDataOption.UseVisualStyleBackColor = True
        '
        'ExportingLabel
        '
        Me.ExportingLabel.AutoSize = True
        Me.ExportingLabel.Location = New System.Drawing.Point(9, 365)
        Me.ExportingLabel.Name = "lblExportingData"
        Me.ExportingLabel.Size = New System.Drawing.Size(86, 13)
        Me.ExportingLabel.TabIndex = 510
        Me.ExportingLabel.Text = "Exporting Data..."
        '
        'FormatOptionsGroup
        '
        Me.FormatOptionsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormatOptionsGroup.Controls.Add(Me.IncludeHeadersCheck)
        Me.FormatOptionsGroup.Controls.Add(Me.IncludeFreezingCheck)
        Me.FormatOptionsGroup.Controls.Add(Me.AsDisplayedCheck)
        Me.FormatOptionsGroup.Location = New System.Drawing.Point(12, 170)
        Me.FormatOptionsGroup.Name = "gbFormatOptions"
        Me.FormatOptionsGroup.Size = New System.Drawing.Size(244, 96)
        Me.FormatOptionsGroup.TabIndex = 20
        Me.FormatOptionsGroup.TabStop = False
        Me.FormatOptionsGroup.Text = StringLookup.GetString(5306)
        '
        'IncludeHeadersCheck
        '
        Me.IncludeHeadersCheck.AutoSize = True
        Me.IncludeHeadersCheck.Checked = True
        Me.IncludeHeadersCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeHeadersCheck.Location = New System.Drawing.Point(6, 19)
        Me.IncludeHeadersCheck.Name = "chkIncludeRowColHeaders"
        Me.IncludeHeadersCheck.Size = New System.Drawing.Size(188, 17)
        Me.IncludeHeadersCheck.TabIndex = 240
        Me.IncludeHeadersCheck.Text = StringLookup.GetString(5382)
        Me.IncludeHeadersCheck.UseVisualStyleBackColor = True
        '
        'IncludeFreezingCheck
        '
        Me.IncludeFreezingCheck.AutoSize = True
        Me.IncludeFreezingCheck.Checked = True
        Me.IncludeFreezingCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeFreezingCheck.Location = New System.Drawing.Point(6, 42)
        Me.IncludeFreezingCheck.Name = "chkIncludeRowColFreezing"
        Me.IncludeFreezingCheck.Size = New System.Drawing.Size(188, 17)
        Me.IncludeFreezingCheck.TabIndex = 250
        Me.IncludeFreezingCheck.Text = "Include Row and Column Freezing"
        Me.IncludeFreezingCheck.UseVisualStyleBackColor = True
        '
        'AsDisplayedCheck
        '
        Me.AsDisplayedCheck.AutoSize = True
        Me.AsDisplayedCheck.Enabled = False
        Me.AsDisplayedCheck.Location = New System.Drawing.Point(6, 65)
        Me.AsDisplayedCheck.Name = "chkAsDisplayed"
        Me.AsDisplayedCheck.Size = New System.Drawing.Size(120, 17)
        Me.AsDisplayedCheck.TabIndex = 260
        Me.AsDisplayedCheck.Text = StringLookup.GetString(5584)
        Me.AsDisplayedCheck.UseVisualStyleBackColor = True
        Me.AsDisplayedCheck.Visible = False
        '
        'DelimiterOptionsGroup
        '
        Me.DelimiterOptionsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DelimiterOptionsGroup.Controls.Add(Me.CustomDelimiterBox)
        Me.DelimiterOptionsGroup.Controls.Add(Me.CustomDelimiterOption)
        Me.DelimiterOptionsGroup.Controls.Add(Me.TabDelimiterOption)
        Me.DelimiterOptionsGroup.Controls.Add(Me.CommaDelimiterOption)
        Me.DelimiterOptionsGroup.Location = New System.Drawing.Point(12, 170)
        Me.DelimiterOptionsGroup.Name = "gbDelimiterOptions"
        Me.DelimiterOptionsGroup.Size = New System.Drawing.Size(244, 96)
        Me.DelimiterOptionsGroup.TabIndex = 30
        Me.DelimiterOptionsGroup.TabStop = False
        Me.DelimiterOptionsGroup.Text = StringLookup.GetString(5660)
        '
        'CustomDelimiterBox
        '
        Me.CustomDelimiterBox.Location = New System.Drawing.Point(72, 64)
        Me.CustomDelimiterBox.MaxLength = 1
        Me.CustomDelimiterBox.Name = "txtDelimiterCustom"
        Me.CustomDelimiterBox.Size = New System.Drawing.Size(25, 20)
        Me.CustomDelimiterBox.TabIndex = 310
        Me.CustomDelimiterBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CustomDelimiterBox.Visible = False
        '
        'CustomDelimiterOption
        '
        Me.CustomDelimiterOption.AutoSize = True
        Me.CustomDelimiterOption.Location = New System.Drawing.Point(6, 65)
        Me.CustomDelimiterOption.Name = "optDelimiterCustom"
        Me.CustomDelimiterOption.Size = New System.Drawing.Size(60, 17)
        Me.CustomDelimiterOption.TabIndex = 300
        Me.CustomDelimiterOption.Text = StringLookup.GetString(5769)
        Me.CustomDelimiterOption.UseVisualStyleBackColor = True
        '
        'TabDelimiterOption
        '
        Me.TabDelimiterOption.AutoSize = True
        Me.TabDelimiterOption.Location = New System.Drawing.Point(6, 42)
        Me.TabDelimiterOption.Name = "optDelimiterTab"
        Me.TabDelimiterOption.Size = New System.Drawing.Size(44, 17)
        Me.TabDelimiterOption.TabIndex = 290
        Me.TabDelimiterOption.Text = "Tab"
        Me.TabDelimiterOption.UseVisualStyleBackColor = True
        '
        'CommaDelimiterOption
        '
        Me.CommaDelimiterOption.AutoSize = True
        Me.CommaDelimiterOption.Checked = True
        Me.CommaDelimiterOption.Location = New System.Drawing.Point(6, 19)
        Me.CommaDelimiterOption.Name = "optDelimiterComma"
        Me.CommaDelimiterOption.Size = New System.Drawing.Size(60, 17)
        Me.CommaDelimiterOption.TabIndex = 270
        Me.CommaDelimiterOption.TabStop = True
        Me.CommaDelimiterOption.Text = "Comma"
        Me.CommaDelimiterOption.UseVisualStyleBackColor = True
        '
        'EncodingGroup
        '
        Me.EncodingGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EncodingGroup.Controls.Add(Me.EnableEncodingCheck)
        Me.EncodingGroup.Controls.Add(Me.EncodingCombo)
        Me.EncodingGroup.Location = New System.Drawing.Point(12, 275)
        Me.EncodingGroup.Name = "gbEncoding"
        Me.EncodingGroup.Size = New System.Drawing.Size(244, 81)
        Me.EncodingGroup.TabIndex = 40
        Me.EncodingGroup.TabStop = False
        Me.EncodingGroup.Text = StringLookup.GetString(5887)
        '
        'EnableEncodingCheck
        '
        Me.EnableEncodingCheck.AutoSize = True
        Me.EnableEncodingCheck.Location = New System.Drawing.Point(6, 22)
        Me.EnableEncodingCheck.Name = "chkEnableEncoding"
        Me.EnableEncodingCheck.Size = New System.Drawing.Size(107, 17)
        Me.EnableEncodingCheck.TabIndex = 410
        Me.EnableEncodingCheck.Text = "Enable Encoding"
        Me.EnableEncodingCheck.UseVisualStyleBackColor = True
        '
        'EncodingCombo
        '
        Me.EncodingCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EncodingCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncodingCombo.Enabled = False
        Me.EncodingCombo.FormattingEnabled = True
        Me.EncodingCombo.Location = New System.Drawing.Point(6, 49)
        Me.EncodingCombo.Name = "cboEncoding"
        Me.EncodingCombo.Size = New System.Drawing.Size(232, 21)
        Me.EncodingCombo.Sorted = True
        Me.EncodingCombo.TabIndex = 420
        '
        'XmlWriteModeGroup
        '
        Me.XmlWriteModeGroup.Controls.Add(Me.XmlDiffGramOption)
        Me.XmlWriteModeGroup.Controls.Add(Me.XmlWriteSchemaOption)
        Me.XmlWriteModeGroup.Controls.Add(Me.XmlIgnoreSchemaOption)
        Me.XmlWriteModeGroup.Location = New System.Drawing.Point(12, 59)
        Me.XmlWriteModeGroup.Name = "gbXMLWriteMode"
        Me.XmlWriteModeGroup.Size = New System.Drawing.Size(244, 81)
        Me.XmlWriteModeGroup.TabIndex = 50
        Me.XmlWriteModeGroup.TabStop = False
        Me.XmlWriteModeGroup.Text = StringLookup.GetString(6022)
        '
        'XmlDiffGramOption
        '
        Me.XmlDiffGramOption.AutoSize = True
        Me.XmlDiffGramOption.Location = New System.Drawing.Point(6, 65)
        Me.XmlDiffGramOption.Name = "optXMLDiffGram"
        Me.XmlDiffGramOption.Size = New System.Drawing.Size(66, 17)
        Me.XmlDiffGramOption.TabIndex = 130
        Me.XmlDiffGramOption.Text = "DiffGram"
        Me.XmlDiffGramOption.UseVisualStyleBackColor = True
        Me.XmlDiffGramOption.Visible = False
        '
        'XmlWriteSchemaOption
        '
        Me.XmlWriteSchemaOption.AutoSize = True
        Me.XmlWriteSchemaOption.Location = New System.Drawing.Point(6, 42)
        Me.XmlWriteSchemaOption.Name = "optXMLWriteSchema"
        Me.XmlWriteSchemaOption.Size = New System.Drawing.Size(92, 17)
        Me.XmlWriteSchemaOption.TabIndex = 120
        Me.XmlWriteSchemaOption.Text = StringLookup.GetString(6132)
        Me.XmlWriteSchemaOption.UseVisualStyleBackColor = True
        '
        'XmlIgnoreSchemaOption
        '
        Me.XmlIgnoreSchemaOption.AutoSize = True
        Me.XmlIgnoreSchemaOption.Checked = True
        Me.XmlIgnoreSchemaOption.Location = New System.Drawing.Point(6, 19)
        Me.XmlIgnoreSchemaOption.Name = "optXMLIgnoreSchema"
        Me.XmlIgnoreSchemaOption.Size = New System.Drawing.Size(97, 17)
        Me.XmlIgnoreSchemaOption.TabIndex = 110
        Me.XmlIgnoreSchemaOption.TabStop = True
        Me.XmlIgnoreSchemaOption.Text = StringLookup.GetString(6194)
        Me.XmlIgnoreSchemaOption.UseVisualStyleBackColor = True
        '
        'XmlNamesGroup
        '
        Me.XmlNamesGroup.Controls.Add(Me.XmlTableNameBox)
        Me.XmlNamesGroup.Controls.Add(Me.XmlTableNameLabel)
        Me.XmlNamesGroup.Location = New System.Drawing.Point(12, 152)
        Me.XmlNamesGroup.Name = "gbXMLNames"
        Me.XmlNamesGroup.Size = New System.Drawing.Size(244, 99)
        Me.XmlNamesGroup.TabIndex = 60
        Me.XmlNamesGroup.TabStop = False
        Me.XmlNamesGroup.Text = "XML Names"
        '
        'XmlTableNameBox
        '
        Me.XmlTableNameBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XmlTableNameBox.Location = New System.Drawing.Point(6, 42)
        Me.XmlTableNameBox.Name = "txtXMLTableName"
        Me.XmlTableNameBox.Size = New System.Drawing.Size(221, 20)
        Me.XmlTableNameBox.TabIndex = 150
        '
        'XmlTableNameLabel
        '
        Me.XmlTableNameLabel.AutoSize = True
        Me.XmlTableNameLabel.Location = New System.Drawing.Point(6, 19)
        Me.XmlTableNameLabel.Name = "lblXMLTableName"
        Me.XmlTableNameLabel.Size = New System.Drawing.Size(65, 13)
        Me.XmlTableNameLabel.TabIndex = 140
        Me.XmlTableNameLabel.Text = "Table Name"
        '
        'frmExport
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelCommandButton
        Me.ClientSize = New System.Drawing.Size(274, 438)
        Me.Controls.Add(Me.FormatOptionsGroup)
        Me.Controls.Add(Me.EncodingGroup)
        Me.Controls.Add(Me.ExportingLabel)
        Me.Controls.Add(Me.GridOptionsGroup)
        Me.Controls.Add(Me.ExportTitleLabel)
        Me.Controls.Add(Me.ExportIcon)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.XmlWriteModeGroup)
        Me.Controls.Add(Me.XmlNamesGroup)
        Me.Controls.Add(Me.DelimiterOptionsGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmExport"
        Me.ButtonPanel.ResumeLayout(False)
        CType(Me.ExportIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridOptionsGroup.ResumeLayout(False)
        Me.GridOptionsGroup.PerformLayout()
        Me.FormatOptionsGroup.ResumeLayout(False)
        Me.FormatOptionsGroup.PerformLayout()
        Me.DelimiterOptionsGroup.ResumeLayout(False)
        Me.DelimiterOptionsGroup.PerformLayout()
        Me.EncodingGroup.ResumeLayout(False)
        Me.EncodingGroup.PerformLayout()
        Me.XmlWriteModeGroup.ResumeLayout(False)
        Me.XmlWriteModeGroup.PerformLayout()
        Me.XmlNamesGroup.ResumeLayout(False)
        Me.XmlNamesGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelCommandButton As System.Windows.Forms.Button
    Friend WithEvents ExportIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ExportTitleLabel As System.Windows.Forms.Label
    Friend WithEvents GridOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ExportingLabel As System.Windows.Forms.Label
    Friend WithEvents VisibleRowsColsOption As System.Windows.Forms.RadioButton
    Friend WithEvents SelectedRowsOption As System.Windows.Forms.RadioButton
    Friend WithEvents AllDataOption As System.Windows.Forms.RadioButton
    Friend WithEvents FormatOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents IncludeFreezingCheck As System.Windows.Forms.CheckBox
    Friend WithEvents AsDisplayedCheck As System.Windows.Forms.CheckBox
    Friend WithEvents DelimiterOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CustomDelimiterBox As System.Windows.Forms.TextBox
    Friend WithEvents CustomDelimiterOption As System.Windows.Forms.RadioButton
    Friend WithEvents TabDelimiterOption As System.Windows.Forms.RadioButton
    Friend WithEvents CommaDelimiterOption As System.Windows.Forms.RadioButton
    Friend WithEvents EncodingGroup As System.Windows.Forms.GroupBox
    Friend WithEvents EncodingCombo As System.Windows.Forms.ComboBox
    Friend WithEvents IncludeHeadersCheck As System.Windows.Forms.CheckBox
    Friend WithEvents EnableEncodingCheck As System.Windows.Forms.CheckBox
    Friend WithEvents XmlWriteModeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents XmlDiffGramOption As System.Windows.Forms.RadioButton
    Friend WithEvents XmlWriteSchemaOption As System.Windows.Forms.RadioButton
    Friend WithEvents XmlIgnoreSchemaOption As System.Windows.Forms.RadioButton
    Friend WithEvents XmlNamesGroup As System.Windows.Forms.GroupBox
    Friend WithEvents XmlTableNameLabel As System.Windows.Forms.Label
    Friend WithEvents XmlTableNameBox As System.Windows.Forms.TextBox
End Class
End Namespace
