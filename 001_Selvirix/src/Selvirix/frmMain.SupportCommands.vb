Imports System.IO
Imports System.IO.Path
Imports System.Net

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub ApplyLicenseRestrictions(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            If _licenseState = LicenseStateEnum.License Then
                CheckLicense(_licenseState, True)
                Return
            End If
            CheckLicense(_licenseState, True)
            If _licenseState = LicenseStateEnum.License Then
                Me.Text = Application.ProductName
                CType(MainRibbon.ApplicationMenu.LeftPaneItems(StringLookup.Decode(27503)), C1.Win.C1Ribbon.RibbonSplitButton).Items(StringLookup.Decode(27599)).Visible = False
                MainRibbon.Tabs(StringLookup.Decode(28182)).Groups(StringLookup.Decode(28589)).Items(StringLookup.Decode(28616)).Visible = False
                MainRibbon.Tabs(StringLookup.Decode(28182)).Groups(StringLookup.Decode(28589)).Items(StringLookup.Decode(28659)).Visible = False
            End If
        Catch ex As Exception
            LastError = "ApplyLicenseRestrictions error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("ActivationError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub CheckForUpdates(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim updateClient As New WebClient
        Dim versionFileName As String = "valthepycrete.txt"
        Dim currentVersion As Version = New Version(Application.ProductVersion)
        Try
            If WebRequest.DefaultWebProxy.GetProxy(New Uri("http://www.google.com/")).ToString <> "http://www.google.com/" Then
                updateClient.Proxy = WebRequest.DefaultWebProxy
                updateClient.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                updateClient.UseDefaultCredentials = True
            End If
            Dim versionParts() As String
            Using versionStream As Stream = updateClient.OpenRead("http://updates.example/" & versionFileName)
                Using sReader As New StreamReader(versionStream)
                    versionParts = sReader.ReadToEnd().Split(";"c)
                End Using
            End Using
            Dim onlineVersion As Version
            If versionParts.GetUpperBound(0) >= 0 Then
                onlineVersion = New Version(versionParts(0))
            Else
                Throw New Exception("Version string was not read, check online file")
            End If
            If currentVersion.CompareTo(onlineVersion) < 0 Then   'VERSION IS LESS NEEDS UPDATE
                If MessageBox.Show(_mainResources.GetString("UpdateAvailable"), _mainResources.GetString("NewUpdate"), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    If versionParts.GetUpperBound(0) >= 1 Then
                        If IsWebAddress(versionParts(1)) Then
                            Dim us As Process = Process.Start(versionParts(1))
                        End If
                    Else
                        Dim us As Process = Process.Start("http://www.vendor.example")
                    End If
                End If
            Else
                If versionParts.GetUpperBound(0) >= 2 Then
                    If MessageBox.Show(_mainResources.GetString("UpdateAvailable"), _mainResources.GetString("NewUpdate"), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        If IsWebAddress(versionParts(2)) Then
                            Dim us As Process = Process.Start(versionParts(2))
                        End If
                    End If
                Else
                    Dim res As DialogResult = MessageBox.Show(_mainResources.GetString("GoodVersion"), _mainResources.GetString("NoUpdate"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As WebException
            LastError = "CheckForUpdates error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("ConnectionError") & ": Version Check", ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            LastError = "CheckForUpdates error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("ConnectionError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            updateClient.Dispose()
        End Try

    End Sub

    Private Shared Function IsWebAddress(ByVal value As String) As Boolean
        Dim target As Uri = Nothing
        Return Uri.TryCreate(value, UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps)
    End Function

    Private Sub LaunchEnvironmentReport(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim ProductTypeString As String
            Select Case _licenseState
                Case LicenseStateEnum.Evaluation
                    ProductTypeString = "Evaluation"
                Case LicenseStateEnum.License
                    ProductTypeString = "License"
                Case Else
                    ProductTypeString = "Unregistered"
            End Select
            Dim res As Process = Process.Start("mailto:support@vendor.example" & "?subject=User Inquiry" & "&body=" & vbCrLf & String.Format("App Version: {0}" & vbCrLf, My.Application.Info.Version.ToString) & ProductTypeString & String.Format(vbCrLf & "OS Version: {0}", Environment.OSVersion.VersionString.ToString) & String.Format(vbCrLf & "Processor Count: {0}", Environment.ProcessorCount.ToString) & String.Format(vbCrLf & "64Bit OS: {0}", Environment.Is64BitOperatingSystem.ToString))
        Catch ex As Exception
            LastError = "LaunchEnvironmentReport error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("EmailError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ShowErrorDetails(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            If LastError = "" Then
                MessageBox.Show(_mainResources.GetString("UnexpectedErrorText2"), _mainResources.GetString("ErrorMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If My.Forms.frmLastError._formResources Is Nothing Then
                My.Forms.frmLastError._formResources = New CFormResources
                With My.Forms.frmLastError._formResources
                    .MainResources = _mainResources
                    .ErrorResources = _errorResources
                    .ImageResources.img16 = Images16
                    .ImageResources.img24 = Images24
                    .ImageResources.img32 = Images32
                    .ImageResources.imgStd16 = ImageListPrimary
                    .ImageResources.imgStd32 = ImageListSecondary
                    .ApplicatonSettings = _appSettings
                End With
            End If
            Dim ProductTypeString As String
            Select Case _licenseState
                Case LicenseStateEnum.Evaluation
                    ProductTypeString = "Evaluation"
                Case LicenseStateEnum.License
                    ProductTypeString = "License"
                Case Else
                    ProductTypeString = "Unregistered"
            End Select
            My.Forms.frmLastError.Icon = Icon
            My.Forms.frmLastError._productType = ProductTypeString
            My.Forms.frmLastError.ErrorTextBox.Text = String.Format("App Version: {0}" & vbCrLf, My.Application.Info.Version.ToString) & ProductTypeString & vbCrLf & String.Format("OS Version: {0}", Environment.OSVersion.VersionString.ToString) & vbCrLf & String.Format("Processor Count: {0}", Environment.ProcessorCount.ToString) & vbCrLf & String.Format("64Bit OS: {0}", Environment.Is64BitOperatingSystem.ToString) & vbCrLf & String.Format("Last Error: {0}", LastError.ToString)
            My.Forms.frmLastError.ShowDialog()
        Catch ex As Exception
            LastError = "ShowErrorDetails error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("UnexpectedError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub OpenPrimaryLink(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim goLicPage As Process = Process.Start("http://www.vendor.example/licensing")
        Catch ex As Exception
            LastError = "OpenPrimaryLink error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("WebError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub OpenSecondaryLink(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim goLicPage As Process = Process.Start("http://www.vendor.example/support")
        Catch ex As Exception
            LastError = "OpenSecondaryLink error: " & ex.ToString
            MessageBox.Show(ErrorFormat(_errorResources.GetString("WebError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub OpenDataSourceListClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Static lastFileName As String = ""
            Dim ofd As New OpenFileDialog
            If CType(MainRibbon.Tabs(StringLookup.Decode(28182)).Groups(StringLookup.Decode(28282)).Items(StringLookup.Decode(28499)), C1.Win.C1Ribbon.RibbonToggleButton).Pressed = True Then
                CType(MainRibbon.Tabs(StringLookup.Decode(28182)).Groups(StringLookup.Decode(28282)).Items(StringLookup.Decode(28499)), C1.Win.C1Ribbon.RibbonToggleButton).Pressed = False
            End If
            If _appSettings.MainForm.RecentDataSources.Count > 0 Then
                If MessageBox.Show(_mainResources.GetString("NewDataSourceText"), _mainResources.GetString("NewDataSourceTitle"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            ofd.Filter = "SPN Files (*.SPN)|*.SPN"
            ofd.FilterIndex = 1
            If lastFileName <> "" Then
                ofd.FileName = GetFileName(lastFileName)
            End If
            ofd.RestoreDirectory = True
            ofd.Title = _mainResources.GetString("NewDataSourceTitle")
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadRecentDataSources(ofd.FileName, True)
                RebuildRecentDataSourceLinks()
                lastFileName = ofd.FileName
            End If
        Catch ex As Exception
            LastError = "OpenDataSource error: " & ex.ToString
            Dim res As DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("FileNewError"), ex.Message, ""), Application.ProductName & " " & _errorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
End Namespace
