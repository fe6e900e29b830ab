' Saves the user's work and settings when the main window closes. The FormClosing handler first
' asks through PromptSave whether to save. It either cancels the close or calls SaveSettings, and
' it reports any exception in a message box. SaveSettings copies the window placement, splitter
' position and Quick Access Toolbar items into _appSettings. It then normalizes each open data
' tab, writes the recent data sources, and serializes _appSettings to an XML file in
' SettingsFolder.
Imports TALBETOR
Imports C1.Win.C1TrueDBGrid

Imports System.Xml.Serialization

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainRibbon As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents AppMenu As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents ConfigToolBar As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents QuickAccessToolbar As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents MainTab As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents ToolGroup As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents ImageListPrimary As System.Windows.Forms.ImageList
    Friend WithEvents ImageListSecondary As System.Windows.Forms.ImageList
    Friend WithEvents Images16 As System.Windows.Forms.ImageList
    Friend WithEvents Images24 As System.Windows.Forms.ImageList
    Friend WithEvents Images32 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents ContentPanel As Panel
    Friend WithEvents TopicBar As C1.Win.C1Command.C1TopicBar
    Friend WithEvents HomeSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents OverlayPanel As System.Windows.Forms.Panel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents OverlayLabel As System.Windows.Forms.Label
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents GettingStartedButton As ucInfoButton
    Friend WithEvents DataExplorerButton As ucInfoButton
    Friend WithEvents CustomizeDisplayButton As ucInfoButton
    Friend WithEvents InfoButton04 As ucInfoButton
    Friend WithEvents InfoButton05 As ucInfoButton
    Friend WithEvents ExportButton As ucInfoButton
    Friend WithEvents CopyButton As ucInfoButton
    Friend WithEvents ExpressionsButton As ucInfoButton
    Friend WithEvents ColFormatButton As ucInfoButton
    Friend WithEvents FilterButton As ucInfoButton
    Friend WithEvents InfoButton11 As ucInfoButton
    Friend WithEvents InfoButton12 As ucInfoButton
    Friend WithEvents DataNavButton As ucInfoButton
    Friend WithEvents CompareButton As ucInfoButton
    Friend WithEvents TransparentOverlay As ucTransparentControl
    Friend WithEvents InfoButton15 As ucInfoButton

    ''' <summary>
    ''' A Cancel or Abort answer from PromptSave keeps the form open. Any other answer saves
    ''' settings and lets the close go ahead. If an exception escapes, e.Cancel keeps whatever value
    ''' it had when the exception was thrown, and the message is stored in AppGlobal.LastError.
    ''' </summary>
    Private Sub HandleMainFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Select Case PromptSave(SaveTypeEnum.Request)
                Case DialogResult.Cancel, DialogResult.Abort
                    e.Cancel = True
                    Return
                Case Else
                    SaveSettings()
                    Return
            End Select
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(24409) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString(StringLookup.GetString(24444)), ex.Message, ""), Application.ProductName & StringLookup.GetString(1967) & _errorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub SaveSettings()
        ' When _skipSaveSettings is set, nothing is persisted: not the window layout, not the
        ' recent data sources and not the settings file.
        If _skipSaveSettings Then
            Return
        End If

        Dim screens() As Screen
        Dim current As Screen
        Dim x As Integer
        Dim serializer As XmlSerializer

        With _appSettings
            screens = Screen.AllScreens
            current = Screen.FromControl(Me)

            ' Minimized, or any state other than Normal or Maximized, is stored as Normal, so the
            ' next start does not open minimized.
            Select Case WindowState
                Case FormWindowState.Normal, FormWindowState.Maximized
                    .MainForm.WindowState = WindowState
                Case Else
                    .MainForm.WindowState = FormWindowState.Normal
            End Select

            ' The form is restored to Normal before its bounds are read, so Width, Height, Left
            ' and Top hold the restored-window size rather than the maximized one.
            If WindowState <> FormWindowState.Normal Then
                WindowState = FormWindowState.Normal
            End If

            ' This is the position of the form's screen within AllScreens, or -1 if no element
            ' matches.
            .MainForm.ScreenIndex = Array.IndexOf(screens, current)
            .MainForm.Width = Me.Width
            .MainForm.Height = Me.Height
            .MainForm.Left = Me.Left
            .MainForm.Top = Me.Top
            .MainForm.HomeSplitter = HomeSplitter.SplitterDistance
            .MainForm.QATItems = MainRibbon.QatItemIDs
        End With

        ' The folder must exist before the StreamWriter below opens a file in it.
        If Not System.IO.Directory.Exists(SettingsFolder) Then
            System.IO.Directory.CreateDirectory(SettingsFolder)
        End If

        ' Each tab page's first control is expected to be a ucData. Any other control makes CType
        ' throw, and the closing handler catches and reports it.
        For x = 0 To _dataExplorer.DataTabControl.TabPages.Count - 1
            With CType(_dataExplorer.DataTabControl.TabPages(x).Controls(0), ucData)
                .NormalizeSelectedTable()
            End With
        Next

        ' The recent-sources file and the settings file share the prefix SettingsFolder, a
        ' looked-up separator and the application title. They differ only in the final looked-up
        ' suffix.
        Me.SaveRecentDataSources(SettingsFolder & StringLookup.GetString(24475) & My.Application.Info.Title & StringLookup.GetString(24478))

        ' The StreamWriter replaces any existing file. The Using block closes it even if Serialize
        ' throws.
        Using writer As New System.IO.StreamWriter(SettingsFolder & StringLookup.GetString(24475) & My.Application.Info.Title & StringLookup.GetString(24511))
            serializer = New XmlSerializer(GetType(AppSettings))
            serializer.Serialize(writer, _appSettings)
        End Using
    End Sub
End Class
End Namespace
