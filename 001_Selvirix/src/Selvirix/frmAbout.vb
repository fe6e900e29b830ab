Namespace Selvirix
Public NotInheritable Class frmAbout
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Must be assigned before the form is shown, because Load reads its resource managers and
    ''' would throw on Nothing.
    ''' </summary>
    Friend Resources As CFormResources = Nothing

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Title As String ' Form title
        ' Set the title of the form.
        If My.Application.Info.Title <> "" Then
            Title = My.Application.Info.Title
        Else
            ' Fallback when the assembly has no title. A dotted name loses its last part here,
            ' e.g. "Zen.Review" becomes "Zen".
            Title = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright & ". " & Resources.MainResources.GetString("MainFormAllRightsReserved")
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.LabelLatestInfo.Text = Resources.MainResources.GetString("MoreinfoLabel")
        Me.TextBoxDescription.Text = Resources.MainResources.GetString("LicensingLabel")

        Me.Text = String.Format("About {0}", Title)

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub LinkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkWebsite.LinkClicked
        Try
            ' Start a shell to open the web site link
            System.Diagnostics.Process.Start("http://www.reviewvendor.example")
        Catch ex As Exception
            ' Keeps the full exception text, stack trace included, while the user sees only
            ' ex.Message.
            LastError = "OpenLink " & ex.ToString

            Dim oResponse As DialogResult

            oResponse = MessageBox.Show(ErrorFormat(Resources.ErrorResources.GetString("ErrorMessage"), ex.Message, ""), Application.ProductName & " " & Resources.ErrorResources.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        End Try
    End Sub
End Class
End Namespace
