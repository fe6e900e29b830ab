Imports System.Text
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Chart

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Visible = False

            Dim bEval As Boolean = False
            If bEval = False Then
                AppGlobal.CheckLicense(_licenseState, False)
            Else
                _licenseState = LicenseStateEnum.Evaluation
            End If

            Select Case _licenseState
                Case LicenseStateEnum.Expired
                    ' End stops the process at once, skipping form closing events. Only Expired,
                    ' UserExit and Unknown states halt startup; every other state continues.
                    Dim resp As DialogResult = MessageBox.Show(_mainResources.GetString("LicenseCheckError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End
                Case LicenseStateEnum.UserExit
                    Dim resp As DialogResult = MessageBox.Show(_mainResources.GetString("LicenseNotValidText") & vbCrLf & vbCrLf & Application.ProductName & "LicenseNotValidText1", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End
                Case LicenseStateEnum.Unknown
                    Dim resp As DialogResult = MessageBox.Show(_mainResources.GetString("LicenseNotCheckedText"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End
            End Select

            CompleteStartup()
        Catch ex As Exception
            AppGlobal.LastError = "Error: " & ex.ToString
            Dim resp As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("ApplicationStartupError"), ex.Message, ""), Application.ProductName & vbCrLf & vbCrLf & _errorResources.GetString("LoadAppError1"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' What Load runs once the licence check lets the start go on: the ribbon, the window state
    ''' and settings, the three views, the recent data sources and the tile size.
    ''' </summary>
    Private Sub CompleteStartup()
        ' Pending window messages are processed before the long UI build.
        Application.DoEvents()

        _isStartupRunning = True
        Try
            ' The tab and group lookups by name further down depend on these builders having
            ' created them first.
            InitializeLayout()
            InitializeRibbon()
            BuildRibbon()
            InitializeApplicationMenu()
            BuildHomeTab()
            BuildDataExplorerTab()
            BuildCompareTab()
            InitializeTableSelectControls()
            AddStatusBarLabels()
            Try
                Me._skipSaveSettings = False
                RestoreWindowState()
                Me._compareView.FormResources.ApplicatonSettings = _appSettings
                Me._dataExplorer.FormResources.ApplicatonSettings = _appSettings
            Catch ex As Exception
                AppGlobal.LastError = "Error: " & ex.ToString
                Dim resp As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("AppSettingsLoadError"), ex.Message, _errorResources.GetString("AppSettingNewDefault")), Application.ProductName & vbCrLf & vbCrLf & _errorResources.GetString("LoadAppError1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Width = 800
                Me.Height = 610
                Me._compareView.FormResources.ApplicatonSettings = _appSettings
                Me._dataExplorer.FormResources.ApplicatonSettings = _appSettings
                RebuildRecentCompareLinks()
                RebuildRecentDataSourceLinks()
            End Try

            Me.Text = Application.ProductName
            If _licenseState = LicenseStateEnum.Evaluation Then
                Me.Text += "EvalText"
            End If
            ' Each view is shown once in turn, ending on Home so that is the view the user sees.
            ShowActiveItem(ActiveItemEnum.Compare)
            ShowActiveItem(ActiveItemEnum.DataExplorer)
            ShowActiveItem(ActiveItemEnum.Home)
            ' The same file that SaveSettings writes the recent data sources to on close.
            Me.LoadRecentDataSources(Me.SettingsFolder & StringLookup.GetString(24475) & My.Application.Info.Title & StringLookup.GetString(24478), False)
            RebuildRecentDataSourceLinks()
            GettingStartedButton.SizeMode = ucInfoButton.SizeModeEnum.Large
        Finally
            ' Reset in Finally, so the flag is True only while the load sequence runs, even when
            ' startup throws.
            _isStartupRunning = False
        End Try
    End Sub

    Private Sub ActivateAndFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.Activate()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' The main window holds no table selection controls of its own: each data tab (ucData) sets
    ''' up its tree and grid, and ucDataExplorer.UpdateRibbonState sets the ribbon's table groups.
    ''' So this step of the start-up has nothing to prepare and returns at once.
    ''' </summary>
    Private Sub InitializeTableSelectControls()
    End Sub


End Class
End Namespace
