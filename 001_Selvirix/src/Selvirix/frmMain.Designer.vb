Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MainRibbon = New C1.Win.C1Ribbon.C1Ribbon()
        Me.QuickAccessToolbar = New C1.Win.C1Ribbon.RibbonQat()
        Me.MainTab = New C1.Win.C1Ribbon.RibbonTab("")
        Me.ToolGroup = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ImageListPrimary = New System.Windows.Forms.ImageList(Me._components)
        Me.ImageListSecondary = New System.Windows.Forms.ImageList(Me._components)
        Me.Images16 = New System.Windows.Forms.ImageList(Me._components)
        Me.Images24 = New System.Windows.Forms.ImageList(Me._components)
        Me.Images32 = New System.Windows.Forms.ImageList(Me._components)
        Me.StatusBar = New C1.Win.C1Ribbon.C1StatusBar()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.HomeSplitter = New System.Windows.Forms.SplitContainer()
        Me.TopicBar = New C1.Win.C1Command.C1TopicBar()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.GettingStartedButton = New Selvirix.ucInfoButton()
        Me.DataExplorerButton = New Selvirix.ucInfoButton()
        Me.CompareButton = New Selvirix.ucInfoButton()
        Me.DataNavButton = New Selvirix.ucInfoButton()
        Me.InfoButton12 = New Selvirix.ucInfoButton()
        Me.InfoButton11 = New Selvirix.ucInfoButton()
        Me.FilterButton = New Selvirix.ucInfoButton()
        Me.ColFormatButton = New Selvirix.ucInfoButton()
        Me.ExpressionsButton = New Selvirix.ucInfoButton()
        Me.CopyButton = New Selvirix.ucInfoButton()
        Me.ExportButton = New Selvirix.ucInfoButton()
        Me.InfoButton05 = New Selvirix.ucInfoButton()
        Me.InfoButton04 = New Selvirix.ucInfoButton()
        Me.CustomizeDisplayButton = New Selvirix.ucInfoButton()
        Me.InfoButton15 = New Selvirix.ucInfoButton()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.OverlayPanel = New System.Windows.Forms.Panel()
        Me.OverlayLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.TransparentOverlay = New Selvirix.ucTransparentControl()
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopicBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        Me.HomeSplitter.Panel1.SuspendLayout()
        Me.HomeSplitter.Panel2.SuspendLayout()
        Me.HomeSplitter.SuspendLayout()
        Me.LayoutPanel.SuspendLayout()
        Me.OverlayPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainRibbon
        '
        ' The ribbon owns its application menu and configuration toolbar; the form's fields refer
        ' to them.
        Me.AppMenu = Me.MainRibbon.ApplicationMenu
        Me.ConfigToolBar = Me.MainRibbon.ConfigToolBar
        Me.MainRibbon.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainRibbon.Location = New System.Drawing.Point(0, 0)
        Me.MainRibbon.Name = "MainRibbon"
        Me.MainRibbon.Size = New System.Drawing.Size(800, 140)
        Me.MainRibbon.TabIndex = 0
        Me.MainRibbon.Tabs.Add(Me.MainTab)
        '
        'AppMenu
        '
        Me.AppMenu.Name = "AppMenu"
        '
        'ConfigToolBar
        '
        Me.ConfigToolBar.Name = "ConfigToolBar"
        '
        'QuickAccessToolbar
        '
        Me.QuickAccessToolbar.Name = "QuickAccessToolbar"
        '
        'MainTab
        '
        Me.MainTab.Groups.Add(Me.ToolGroup)
        Me.MainTab.Name = "MainTab"
        '
        'ToolGroup
        '
        Me.ToolGroup.Name = "ToolGroup"
        '
        'ImageListPrimary
        '
        Me.ImageListPrimary.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListPrimary.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListPrimary.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListSecondary
        '
        Me.ImageListSecondary.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListSecondary.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListSecondary.TransparentColor = System.Drawing.Color.Transparent
        '
        'Images16
        '
        Me.Images16.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.Images16.ImageSize = New System.Drawing.Size(16, 16)
        Me.Images16.TransparentColor = System.Drawing.Color.Transparent
        '
        'Images24
        '
        Me.Images24.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.Images24.ImageSize = New System.Drawing.Size(24, 24)
        Me.Images24.TransparentColor = System.Drawing.Color.Transparent
        '
        'Images32
        '
        Me.Images32.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.Images32.ImageSize = New System.Drawing.Size(32, 32)
        Me.Images32.TransparentColor = System.Drawing.Color.Transparent
        Me.AddPlaceholderImages()
        '
        'StatusBar
        '
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar.Location = New System.Drawing.Point(0, 582)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(800, 28)
        Me.StatusBar.TabIndex = 2
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.HomeSplitter)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(0, 140)
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentPanel.Size = New System.Drawing.Size(800, 442)
        Me.ContentPanel.TabIndex = 1
        '
        'HomeSplitter
        '
        Me.HomeSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HomeSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.HomeSplitter.Location = New System.Drawing.Point(0, 0)
        Me.HomeSplitter.Name = "HomeSplitter"
        '
        'HomeSplitter.Panel1
        '
        Me.HomeSplitter.Panel1.Controls.Add(Me.TopicBar)
        '
        'HomeSplitter.Panel2
        '
        Me.HomeSplitter.Panel2.Controls.Add(Me.LayoutPanel)
        Me.HomeSplitter.Panel2.Controls.Add(Me.DescriptionLabel)
        Me.HomeSplitter.Size = New System.Drawing.Size(800, 442)
        Me.HomeSplitter.SplitterDistance = 250
        Me.HomeSplitter.TabIndex = 0
        '
        'TopicBar
        '
        Me.TopicBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopicBar.Location = New System.Drawing.Point(0, 0)
        Me.TopicBar.Name = "TopicBar"
        Me.TopicBar.Size = New System.Drawing.Size(250, 442)
        Me.TopicBar.TabIndex = 0
        '
        'LayoutPanel
        '
        Me.LayoutPanel.AutoScroll = True
        Me.LayoutPanel.ColumnCount = 3
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutPanel.Controls.Add(Me.GettingStartedButton, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.DataExplorerButton, 1, 0)
        Me.LayoutPanel.Controls.Add(Me.CompareButton, 2, 0)
        Me.LayoutPanel.Controls.Add(Me.DataNavButton, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.InfoButton12, 1, 1)
        Me.LayoutPanel.Controls.Add(Me.InfoButton11, 2, 1)
        Me.LayoutPanel.Controls.Add(Me.FilterButton, 0, 2)
        Me.LayoutPanel.Controls.Add(Me.ColFormatButton, 1, 2)
        Me.LayoutPanel.Controls.Add(Me.ExpressionsButton, 2, 2)
        Me.LayoutPanel.Controls.Add(Me.CopyButton, 0, 3)
        Me.LayoutPanel.Controls.Add(Me.ExportButton, 1, 3)
        Me.LayoutPanel.Controls.Add(Me.InfoButton05, 2, 3)
        Me.LayoutPanel.Controls.Add(Me.InfoButton04, 0, 4)
        Me.LayoutPanel.Controls.Add(Me.CustomizeDisplayButton, 1, 4)
        Me.LayoutPanel.Controls.Add(Me.InfoButton15, 2, 4)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(0, 40)
        Me.LayoutPanel.Name = "LayoutPanel"
        Me.LayoutPanel.RowCount = 5
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.Size = New System.Drawing.Size(546, 402)
        Me.LayoutPanel.TabIndex = 1
        '
        'GettingStartedButton
        '
        Me.GettingStartedButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GettingStartedButton.Name = "GettingStartedButton"
        Me.GettingStartedButton.Size = New System.Drawing.Size(295, 84)
        Me.GettingStartedButton.TabIndex = 0
        '
        'DataExplorerButton
        '
        Me.DataExplorerButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataExplorerButton.Name = "DataExplorerButton"
        Me.DataExplorerButton.Size = New System.Drawing.Size(295, 84)
        Me.DataExplorerButton.TabIndex = 1
        '
        'CompareButton
        '
        Me.CompareButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompareButton.Name = "CompareButton"
        Me.CompareButton.Size = New System.Drawing.Size(295, 84)
        Me.CompareButton.TabIndex = 2
        '
        'DataNavButton
        '
        Me.DataNavButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataNavButton.Name = "DataNavButton"
        Me.DataNavButton.Size = New System.Drawing.Size(295, 84)
        Me.DataNavButton.TabIndex = 3
        '
        'InfoButton12
        '
        Me.InfoButton12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoButton12.Name = "InfoButton12"
        Me.InfoButton12.Size = New System.Drawing.Size(295, 84)
        Me.InfoButton12.TabIndex = 4
        '
        'InfoButton11
        '
        Me.InfoButton11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoButton11.Name = "InfoButton11"
        Me.InfoButton11.Size = New System.Drawing.Size(295, 84)
        Me.InfoButton11.TabIndex = 5
        '
        'FilterButton
        '
        Me.FilterButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterButton.Name = "FilterButton"
        Me.FilterButton.Size = New System.Drawing.Size(295, 84)
        Me.FilterButton.TabIndex = 6
        '
        'ColFormatButton
        '
        Me.ColFormatButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColFormatButton.Name = "ColFormatButton"
        Me.ColFormatButton.Size = New System.Drawing.Size(295, 84)
        Me.ColFormatButton.TabIndex = 7
        '
        'ExpressionsButton
        '
        Me.ExpressionsButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpressionsButton.Name = "ExpressionsButton"
        Me.ExpressionsButton.Size = New System.Drawing.Size(295, 84)
        Me.ExpressionsButton.TabIndex = 8
        '
        'CopyButton
        '
        Me.CopyButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(295, 84)
        Me.CopyButton.TabIndex = 9
        '
        'ExportButton
        '
        Me.ExportButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Size = New System.Drawing.Size(295, 84)
        Me.ExportButton.TabIndex = 10
        '
        'InfoButton05
        '
        Me.InfoButton05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoButton05.Name = "InfoButton05"
        Me.InfoButton05.Size = New System.Drawing.Size(295, 84)
        Me.InfoButton05.TabIndex = 11
        '
        'InfoButton04
        '
        Me.InfoButton04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoButton04.Name = "InfoButton04"
        Me.InfoButton04.Size = New System.Drawing.Size(295, 84)
        Me.InfoButton04.TabIndex = 12
        '
        'CustomizeDisplayButton
        '
        Me.CustomizeDisplayButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomizeDisplayButton.Name = "CustomizeDisplayButton"
        Me.CustomizeDisplayButton.Size = New System.Drawing.Size(295, 84)
        Me.CustomizeDisplayButton.TabIndex = 13
        '
        'InfoButton15
        '
        Me.InfoButton15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoButton15.Name = "InfoButton15"
        Me.InfoButton15.Size = New System.Drawing.Size(295, 84)
        Me.InfoButton15.TabIndex = 14
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DescriptionLabel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(0, 0)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.DescriptionLabel.Size = New System.Drawing.Size(546, 40)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OverlayPanel
        '
        Me.OverlayPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OverlayPanel.Controls.Add(Me.OverlayLabel)
        Me.OverlayPanel.Controls.Add(Me.StatusLabel)
        Me.OverlayPanel.Location = New System.Drawing.Point(250, 255)
        Me.OverlayPanel.Name = "OverlayPanel"
        Me.OverlayPanel.Size = New System.Drawing.Size(300, 100)
        Me.OverlayPanel.TabIndex = 3
        Me.OverlayPanel.Visible = False
        '
        'OverlayLabel
        '
        Me.OverlayLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OverlayLabel.Location = New System.Drawing.Point(0, 30)
        Me.OverlayLabel.Name = "OverlayLabel"
        Me.OverlayLabel.Size = New System.Drawing.Size(298, 68)
        Me.OverlayLabel.TabIndex = 1
        Me.OverlayLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(0, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(298, 30)
        Me.StatusLabel.TabIndex = 0
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TransparentOverlay
        '
        ' InitializeLayout places the overlay in ContentPanel over the views.
        Me.TransparentOverlay.Location = New System.Drawing.Point(0, 0)
        Me.TransparentOverlay.Name = "TransparentOverlay"
        Me.TransparentOverlay.Size = New System.Drawing.Size(800, 442)
        Me.TransparentOverlay.TabIndex = 4
        Me.TransparentOverlay.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 610)
        Me.Controls.Add(Me.OverlayPanel)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MainRibbon)
        Me.Name = "frmMain"
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopicBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        Me.HomeSplitter.Panel1.ResumeLayout(False)
        Me.HomeSplitter.Panel2.ResumeLayout(False)
        Me.HomeSplitter.ResumeLayout(False)
        Me.LayoutPanel.ResumeLayout(False)
        Me.OverlayPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
