Namespace Compare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompareStepsControl2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Dim componentResources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompareStepsControl2))
        Dim Style29 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style14 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style15 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.MainSplit = New System.Windows.Forms.SplitContainer
        Me.MapGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.DropdownCols2Control = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Me.DropdownCols1Control = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Me.InstructionsPanel = New System.Windows.Forms.Panel
        Me.InstructionsText = New System.Windows.Forms.RichTextBox
        Me.InstructionsLabel = New System.Windows.Forms.Label
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.HeaderPicture = New System.Windows.Forms.PictureBox
        Me.HeaderLabel = New System.Windows.Forms.Label
        CType(Me.MainSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplit.Panel2.SuspendLayout()
        Me.MainSplit.SuspendLayout()
        CType(Me.MapGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DropdownCols2Control, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DropdownCols1Control, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InstructionsPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.HeaderPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainSplit
        '
        Me.MainSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplit.Location = New System.Drawing.Point(0, 0)
        Me.MainSplit.Name = "scCtrl"
        '
        'MainSplit.Panel2
        '
        Me.MainSplit.Panel2.Controls.Add(Me.MapGrid)
        Me.MainSplit.Panel2.Controls.Add(Me.DropdownCols2Control)
        Me.MainSplit.Panel2.Controls.Add(Me.DropdownCols1Control)
        Me.MainSplit.Panel2.Controls.Add(Me.InstructionsPanel)
        Me.MainSplit.Panel2.Controls.Add(Me.HeaderPanel)
        Me.MainSplit.Size = New System.Drawing.Size(647, 385)
        Me.MainSplit.SplitterDistance = 65
        Me.MainSplit.TabIndex = 0
        '
        'MapGrid
        '
        Me.MapGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.MapGrid.Images.Add(CType(componentResources.GetObject("tdbgMapData.Images"), System.Drawing.Image))
        Me.MapGrid.Location = New System.Drawing.Point(13, 123)
        Me.MapGrid.Name = "tdbgMapData"
        Me.MapGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.MapGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.MapGrid.PreviewInfo.ZoomFactor = 75
        Me.MapGrid.PrintInfo.PageSettings = CType(componentResources.GetObject("tdbgMapData.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.MapGrid.Size = New System.Drawing.Size(148, 183)
        Me.MapGrid.TabIndex = 108
        Me.MapGrid.Text = "tdbgMapData"
        Me.MapGrid.PropBag = componentResources.GetString("tdbgMapData.PropBag")
        '
        'DropdownCols2Control
        '
        Me.DropdownCols2Control.AllowColMove = True
        Me.DropdownCols2Control.AllowColSelect = True
        Me.DropdownCols2Control.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.DropdownCols2Control.AlternatingRows = False
        Me.DropdownCols2Control.CaptionStyle = Style29
        Me.DropdownCols2Control.ColumnCaptionHeight = 17
        Me.DropdownCols2Control.ColumnFooterHeight = 17
        Me.DropdownCols2Control.EvenRowStyle = Style1
        Me.DropdownCols2Control.FetchRowStyles = False
        Me.DropdownCols2Control.FooterStyle = Style2
        Me.DropdownCols2Control.HeadingStyle = Style3
        Me.DropdownCols2Control.HighLightRowStyle = Style4
        Me.DropdownCols2Control.Images.Add(CType(componentResources.GetObject("tdbddDSCols2.Images"), System.Drawing.Image))
        Me.DropdownCols2Control.Location = New System.Drawing.Point(68, 337)
        Me.DropdownCols2Control.Name = "tdbddDSCols2"
        Me.DropdownCols2Control.OddRowStyle = Style5
        Me.DropdownCols2Control.RecordSelectorStyle = Style6
        Me.DropdownCols2Control.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.DropdownCols2Control.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.DropdownCols2Control.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.DropdownCols2Control.ScrollTips = False
        Me.DropdownCols2Control.Size = New System.Drawing.Size(40, 32)
        Me.DropdownCols2Control.Style = Style7
        Me.DropdownCols2Control.TabIndex = 112
        Me.DropdownCols2Control.Text = "tdbddDSCols2"
        Me.DropdownCols2Control.Visible = False
        Me.DropdownCols2Control.PropBag = componentResources.GetString("tdbddDSCols2.PropBag")
        '
        'DropdownCols1Control
        '
        Me.DropdownCols1Control.AllowColMove = True
        Me.DropdownCols1Control.AllowColSelect = True
        Me.DropdownCols1Control.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.DropdownCols1Control.AlternatingRows = False
        Me.DropdownCols1Control.CaptionStyle = Style8
        Me.DropdownCols1Control.ColumnCaptionHeight = 17
        Me.DropdownCols1Control.ColumnFooterHeight = 17
        Me.DropdownCols1Control.EvenRowStyle = Style9
        Me.DropdownCols1Control.FetchRowStyles = False
        Me.DropdownCols1Control.FooterStyle = Style10
        Me.DropdownCols1Control.HeadingStyle = Style11
        Me.DropdownCols1Control.HighLightRowStyle = Style12
        Me.DropdownCols1Control.Images.Add(CType(componentResources.GetObject("tdbddDSCols1.Images"), System.Drawing.Image))
        Me.DropdownCols1Control.Location = New System.Drawing.Point(14, 336)
        Me.DropdownCols1Control.Name = "tdbddDSCols1"
        Me.DropdownCols1Control.OddRowStyle = Style13
        Me.DropdownCols1Control.RecordSelectorStyle = Style14
        Me.DropdownCols1Control.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.DropdownCols1Control.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.DropdownCols1Control.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.DropdownCols1Control.ScrollTips = False
        Me.DropdownCols1Control.Size = New System.Drawing.Size(38, 34)
        Me.DropdownCols1Control.Style = Style15
        Me.DropdownCols1Control.TabIndex = 111
        Me.DropdownCols1Control.Text = "tdbddDSCols1"
        Me.DropdownCols1Control.Visible = False
        Me.DropdownCols1Control.PropBag = componentResources.GetString("tdbddDSCols1.PropBag")
        '
        'InstructionsPanel
        '
        Me.InstructionsPanel.Controls.Add(Me.InstructionsText)
        Me.InstructionsPanel.Controls.Add(Me.InstructionsLabel)
        Me.InstructionsPanel.Location = New System.Drawing.Point(184, 99)
        Me.InstructionsPanel.Name = "pnlInstructions"
        Me.InstructionsPanel.Size = New System.Drawing.Size(245, 207)
        Me.InstructionsPanel.TabIndex = 104
        '
        'InstructionsText
        '
        Me.InstructionsText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InstructionsText.Location = New System.Drawing.Point(0, 24)
        Me.InstructionsText.Name = "rtfInstructions"
        Me.InstructionsText.Size = New System.Drawing.Size(245, 183)
        Me.InstructionsText.TabIndex = 106
        Me.InstructionsText.Text = ""
        '
        'InstructionsLabel
        '
        Me.InstructionsLabel.AutoSize = True
        Me.InstructionsLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InstructionsLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InstructionsLabel.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstructionsLabel.Location = New System.Drawing.Point(0, 0)
        Me.InstructionsLabel.Name = "lblInstructions"
        Me.InstructionsLabel.Size = New System.Drawing.Size(104, 24)
        Me.InstructionsLabel.TabIndex = 105
        Me.InstructionsLabel.Text = "Instructions"
        Me.InstructionsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.HeaderPanel.Controls.Add(Me.HeaderPicture)
        Me.HeaderPanel.Controls.Add(Me.HeaderLabel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = "pnlHeader"
        Me.HeaderPanel.Size = New System.Drawing.Size(578, 40)
        Me.HeaderPanel.TabIndex = 103
        '
        'HeaderPicture
        '
        Me.HeaderPicture.Location = New System.Drawing.Point(13, 3)
        Me.HeaderPicture.Name = "picHeader"
        Me.HeaderPicture.Size = New System.Drawing.Size(32, 32)
        Me.HeaderPicture.TabIndex = 1
        Me.HeaderPicture.TabStop = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(51, 6)
        Me.HeaderLabel.Name = "lblHeader"
        Me.HeaderLabel.Size = New System.Drawing.Size(83, 26)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = "Column Mapping"
        '
        'CompareStepsControl2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainSplit)
        Me.Name = "ctrlMapAdHocData"
        Me.Size = New System.Drawing.Size(647, 385)
        Me.MainSplit.Panel2.ResumeLayout(False)
        CType(Me.MainSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplit.ResumeLayout(False)
        CType(Me.MapGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DropdownCols2Control, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DropdownCols1Control, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InstructionsPanel.ResumeLayout(False)
        Me.InstructionsPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.HeaderPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderPicture As System.Windows.Forms.PictureBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionsPanel As System.Windows.Forms.Panel
    Friend WithEvents InstructionsLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionsText As System.Windows.Forms.RichTextBox
    Friend WithEvents MapGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents DropdownCols2Control As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents DropdownCols1Control As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
End Class
End Namespace
