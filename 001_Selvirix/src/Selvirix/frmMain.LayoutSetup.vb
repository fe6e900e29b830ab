' Builds the main form's startup layout in one pass. It derives the settings folder path, creates
' a new settings object and fills the topic bar with two pages. It then creates the compare view
' and the data explorer as hidden children of ContentPanel, docked to fill it, both handed the
' form's own resource managers and image lists. Finally it stacks the overlay controls on top and
' gives each feature button a localized title, a multi-line description and a large and small
' image. Every call writes to form fields or controls, so those controls, _mainResources and
' _errorResources must already exist, otherwise the first GetString call throws
' NullReferenceException.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports System.Text
Imports TALBETOR

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Properties"
#End Region

#Region "Controls"
#End Region

#Region "Init"
    ''' <summary>
    ''' Sets up the main form's layout. Apart from the two Pages.Clear calls, running it again
    ''' replaces _appSettings, _compareView and _dataExplorer and adds another pair of views to
    ''' ContentPanel.
    ''' </summary>
    Private Sub InitializeLayout()
        ' Plain string concatenation rather than Path.Combine, so the result names a sibling of
        ' the local app data folder, not a folder inside it; e.g. "C:\Data\Local", title "App",
        ' version major 3 with revision 5 (MajorRevision is its upper 16 bits, so 0) gives
        ' "C:\Data\Local - App - 3.0".
        SettingsFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & " - " & My.Application.Info.Title & " - " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.MajorRevision.ToString
        OverlayPanel.Visible = False
        StatusLabel.Text = _mainResources.GetString("strSelvirix")

        ' Replaces any settings object already held in _appSettings.
        _appSettings = New AppSettings

        'Task bar initialization
        With TopicBar
            .Animation = C1AnimationEnum.Off
            .ImageList = ImageListPrimary

            ' Clearing first keeps the page count at exactly two, which the Pages(0) and Pages(1)
            ' lookups below depend on.
            .Pages.Clear()
            ' IndexOfKey returns -1 when the key is absent from ImageListPrimary, and the page is
            ' then created with that index.
            .Pages.Add(New C1TopicPage(_mainResources.GetString("strProjects"), _mainResources.GetString("strProjects"), ImageListPrimary.Images.IndexOfKey("Project16x16.bmp")))
            .Pages.Add(New C1TopicPage(_mainResources.GetString("strHelp"), _mainResources.GetString("strHelp"), ImageListPrimary.Images.IndexOfKey("TB_Compare")))
            ' Each page's own ImageList is set to Images16, so the image index given above is read
            ' against Images16.
            .Pages(0).ImageList = Images16
            .Pages(1).ImageList = Images16
        End With

        'Compare page initialization
        _compareView = New Compare.CompareStepsControl
        ' The view starts hidden and stays hidden until other code in the form sets Visible.
        _compareView.Visible = False
        _compareView.MainForm = Me
        ContentPanel.Controls.Add(_compareView)
        ' The view gets the same resource managers and image lists as the form, so strings and
        ' icons match across the form and its child views.
        With _compareView.FormResources
            .MainResources = _mainResources
            .ErrorResources = _errorResources
            .ImageResources.img16 = Images16
            .ImageResources.img24 = Images24
            .ImageResources.img32 = Images32
            .ImageResources.imgStd16 = ImageListPrimary
            .ImageResources.imgStd32 = ImageListSecondary
        End With
        ' Docking after the Add makes the view fill ContentPanel, on top of any sibling already
        ' docked there.
        _compareView.Dock = DockStyle.Fill

        'Data explorer page
        _dataExplorer = New ucDataExplorer
        _dataExplorer.MainForm = Me
        With _dataExplorer.FormResources
            .MainResources = _mainResources
            .ErrorResources = _errorResources
            .ImageResources.img16 = Images16
            .ImageResources.img24 = Images24
            .ImageResources.img32 = Images32
            .ImageResources.imgStd16 = ImageListPrimary
            .ImageResources.imgStd32 = ImageListSecondary
        End With
        _dataExplorer.Visible = False
        ContentPanel.Controls.Add(_dataExplorer)
        _dataExplorer.Dock = DockStyle.Fill

        'Status bar - Hide it
        StatusBar.Visible = False

        'Add overlay to form
        TransparentOverlay.Visible = False
        ' The overlay is added after both views, so when visible it can cover them.
        ContentPanel.Controls.Add(TransparentOverlay)
        TransparentOverlay.Dock = DockStyle.Fill
        ' Moving it to the front of ContentPanel's z-order puts it above the two fill-docked
        ' views.
        TransparentOverlay.BringToFront()

        ' This runs after the overlay's BringToFront, so OverlayPanel ends up above any sibling
        ' that shares its parent, which the overlay would be if it is one.
        OverlayPanel.BringToFront()

        DescriptionLabel.Text = _mainResources.GetString("TB_Explore")

        ' Each description below joins two or three resource strings with vbNewLine, giving one
        ' line per string.
        GettingStartedButton.Title = _mainResources.GetString("strGettingStarted")
        With GettingStartedButton
            .Description = _mainResources.GetString("strGettingStarted_More_Info_Start") & vbNewLine & _mainResources.GetString("strGettingStarted_More_Info_Mid") & vbNewLine & _mainResources.GetString("strGettingStarted_More_Info_End")
        End With

        DataExplorerButton.Title = _mainResources.GetString("TB_Explore")
        DataExplorerButton.Description = _mainResources.GetString("strDataExplorer_More_Info_Start") & vbNewLine & _mainResources.GetString("strDataExplorer_More_Info_Mid")

        CompareButton.Title = _mainResources.GetString("TB_Compare")
        CompareButton.Description = _mainResources.GetString("strCompare_More_Info_Start") & vbNewLine & _mainResources.GetString("strCompare_More_Info_Mid")

        DataNavButton.Title = _mainResources.GetString("strDateNavigation")
        ' The first description line here comes from the key "frmMain_tbSelection1_tpDataNav"
        ' rather than a _More_Info_Start key.
        DataNavButton.Description = _mainResources.GetString("frmMain_tbSelection1_tpDataNav") & vbNewLine & _mainResources.GetString("strDataNav_More_Info_Mid")

        ' Title and description keys are paired by name; a missing key gives no text for that
        ' part, and the joined lines still contain the line breaks.
        InfoButton12.Title = _mainResources.GetString("strSQLParser")
        InfoButton12.Description = _mainResources.GetString("strSQLParser_More_Info_Start") & vbNewLine & _mainResources.GetString("strSQLParser_More_Info_Mid")

        InfoButton11.Title = _mainResources.GetString("strQuickSearch")
        InfoButton11.Description = _mainResources.GetString("strQuickSearch_More_Info_Start") & vbNewLine & _mainResources.GetString("strQuickSearch_More_Info_Mid") & vbNewLine & _mainResources.GetString("strQuickSearch_More_Info_End")

        FilterButton.Title = _mainResources.GetString("strFilter")
        FilterButton.Description = _mainResources.GetString("strFilter_More_Info_Start") & vbNewLine & _mainResources.GetString("strFilter_More_Info_Mid") & vbNewLine & _mainResources.GetString("strFilter_More_Info_End")

        ColFormatButton.Title = _mainResources.GetString("strFormat")
        ColFormatButton.Description = _mainResources.GetString("strFormat_More_Info_Start") & vbNewLine & _mainResources.GetString("strFormat_More_Info_Mid")

        ExpressionsButton.Title = _mainResources.GetString("Expressions")
        ExpressionsButton.Description = _mainResources.GetString("strExpressions_More_Info_Start") & vbNewLine & _mainResources.GetString("strExpressions_More_Info_Mid") & vbNewLine & _mainResources.GetString("strExpressions_More_Info_End")

        CopyButton.Title = _mainResources.GetString("strCopy")
        CopyButton.Description = _mainResources.GetString("strCopy_More_Info_Start") & vbNewLine & _mainResources.GetString("strCopy_More_Info_Mid")

        ExportButton.Title = _mainResources.GetString("strExport")
        ExportButton.Description = _mainResources.GetString("strExport_More_Info_Start") & vbNewLine & _mainResources.GetString("strExport_More_Info_Mid")

        InfoButton05.Title = _mainResources.GetString("strRowData")
        InfoButton05.Description = _mainResources.GetString("strRowData_More_Info_Start") & vbNewLine & _mainResources.GetString("strRowData_More_Info_Mid")

        InfoButton04.Title = _mainResources.GetString("strColumns/Metadata")
        InfoButton04.Description = _mainResources.GetString("strColumns/Metadata_More_Info_Start") & vbNewLine & _mainResources.GetString("strColumns/Metadata_More_Info_Mid")

        CustomizeDisplayButton.Title = _mainResources.GetString("strCustomizeDisplay")
        CustomizeDisplayButton.Description = _mainResources.GetString("strCustomizeDisplay_More_Info_Start") & vbNewLine & _mainResources.GetString("strCustomizeDisplay_More_Info_Mid") & vbNewLine & _mainResources.GetString("strCustomizeDisplay_More_Info_End")

        InfoButton15.Title = _mainResources.GetString("strOptions")
        InfoButton15.Description = _mainResources.GetString("strOptions_More_Info_Start") & vbNewLine & _mainResources.GetString("strOptions_More_Info_Mid")

        ' Each button gets a 128-pixel large image and a 32-pixel small image from the project
        ' resources, in the same button order as the titles above.
        GettingStartedButton.LargeImage = My.Resources.GettingStarted_128
        GettingStartedButton.SmallImage = My.Resources.GettingStarted_32

        DataExplorerButton.LargeImage = My.Resources.DataExplorer_128
        DataExplorerButton.SmallImage = My.Resources.DataExplorer_32

        CompareButton.LargeImage = My.Resources.Compare_128
        CompareButton.SmallImage = My.Resources.Compare_32

        DataNavButton.LargeImage = My.Resources.DataNav_128
        DataNavButton.SmallImage = My.Resources.DataNav_32

        InfoButton12.LargeImage = My.Resources.SQLEditor128
        InfoButton12.SmallImage = My.Resources.SQLEditor32

        InfoButton11.LargeImage = My.Resources.Search_128
        InfoButton11.SmallImage = My.Resources.Search_32

        FilterButton.LargeImage = My.Resources.Filter_128
        FilterButton.SmallImage = My.Resources.Filter_32

        ColFormatButton.LargeImage = My.Resources.ColFormat128
        ColFormatButton.SmallImage = My.Resources.ColFormat32

        ExpressionsButton.LargeImage = My.Resources.Expressions_128
        ExpressionsButton.SmallImage = My.Resources.Expressions_32

        CopyButton.LargeImage = My.Resources.Copy_128
        CopyButton.SmallImage = My.Resources.Copy_32

        ExportButton.LargeImage = My.Resources.Export_128
        ExportButton.SmallImage = My.Resources.Export_32

        InfoButton05.LargeImage = My.Resources.RowData_128
        InfoButton05.SmallImage = My.Resources.RowData_32

        InfoButton04.LargeImage = My.Resources.Metadata_128
        InfoButton04.SmallImage = My.Resources.Metadata_32

        CustomizeDisplayButton.LargeImage = My.Resources.CustomizeDisplay_128
        CustomizeDisplayButton.SmallImage = My.Resources.CustomizeDisplay_32

        ' Last pair; any new feature button needs a title, a description and both images added in
        ' the blocks above.
        InfoButton15.LargeImage = My.Resources.Options_128
        InfoButton15.SmallImage = My.Resources.Options_32
    End Sub

#End Region

End Class
End Namespace
