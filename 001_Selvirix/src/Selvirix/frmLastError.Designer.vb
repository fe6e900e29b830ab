Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLastError
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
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
        Me.ButtonLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.HeaderPicture = New System.Windows.Forms.PictureBox()
        Me.ButtonsPanel = New System.Windows.Forms.Panel()
        Me.ErrorTextBox = New System.Windows.Forms.TextBox()
        Me.EmailButton = New System.Windows.Forms.Button()
        Me.ButtonLayoutPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.HeaderPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonLayoutPanel
        '
        Me.ButtonLayoutPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonLayoutPanel.ColumnCount = 2
        Me.ButtonLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ButtonLayoutPanel.Controls.Add(Me.OkButton, 0, 0)
        Me.ButtonLayoutPanel.Controls.Add(Me.EmailButton, 1, 0)
        Me.ButtonLayoutPanel.Location = New System.Drawing.Point(219, 7)
        Me.ButtonLayoutPanel.Name = "TableLayoutPanel1"
        Me.ButtonLayoutPanel.RowCount = 1
        Me.ButtonLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayoutPanel.Size = New System.Drawing.Size(175, 29)
        Me.ButtonLayoutPanel.TabIndex = 0
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.Location = New System.Drawing.Point(3, 3)
        Me.OkButton.Name = "OK_Button"
        Me.OkButton.Size = New System.Drawing.Size(67, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "OK"
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.HeaderLabel)
        Me.HeaderPanel.Controls.Add(Me.HeaderPicture)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = "pnlHeader"
        Me.HeaderPanel.Size = New System.Drawing.Size(397, 45)
        Me.HeaderPanel.TabIndex = 3
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(48, 9)
        Me.HeaderLabel.Name = "lblHeader"
        Me.HeaderLabel.Size = New System.Drawing.Size(150, 24)
        Me.HeaderLabel.TabIndex = 1
        Me.HeaderLabel.Text = "Error Has Been Logged"
        '
        'HeaderPicture
        '
        Me.HeaderPicture.Location = New System.Drawing.Point(10, 7)
        Me.HeaderPicture.Name = "picHeader"
        Me.HeaderPicture.Size = New System.Drawing.Size(32, 32)
        Me.HeaderPicture.TabIndex = 0
        Me.HeaderPicture.TabStop = False
        '
        'ButtonsPanel
        '
        Me.ButtonsPanel.Controls.Add(Me.ButtonLayoutPanel)
        Me.ButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPanel.Location = New System.Drawing.Point(0, 346)
        Me.ButtonsPanel.Name = "pnlButtons"
        Me.ButtonsPanel.Size = New System.Drawing.Size(397, 48)
        Me.ButtonsPanel.TabIndex = 5
        '
        'ErrorTextBox
        '
        Me.ErrorTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorTextBox.Location = New System.Drawing.Point(0, 45)
        Me.ErrorTextBox.Multiline = True
        Me.ErrorTextBox.Name = "txtError"
        Me.ErrorTextBox.ReadOnly = True
        Me.ErrorTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ErrorTextBox.Size = New System.Drawing.Size(397, 301)
        Me.ErrorTextBox.TabIndex = 6
        '
        'EmailButton
        '
        Me.EmailButton.Location = New System.Drawing.Point(79, 3)
        Me.EmailButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.EmailButton.Name = "btnEmail"
        Me.EmailButton.Size = New System.Drawing.Size(91, 22)
        Me.EmailButton.TabIndex = 1
        Me.EmailButton.Text = "Send Report"
        Me.EmailButton.UseVisualStyleBackColor = True
        '
        'frmLastError
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 394)
        Me.Controls.Add(Me.ErrorTextBox)
        Me.Controls.Add(Me.ButtonsPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLastError"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmLastError"
        Me.ButtonLayoutPanel.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.HeaderPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonsPanel As System.Windows.Forms.Panel
    Friend WithEvents ErrorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailButton As System.Windows.Forms.Button

End Class
End Namespace
