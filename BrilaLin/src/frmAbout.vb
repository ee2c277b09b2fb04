Imports BrilaLin.Module1

Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The brand is read once and reused for the title, product, company and description text.
        Dim strName As String = _BrilaLinProperties.Brand
        ' Any non-default brand borrows the hidden second picture's image.
        If _BrilaLinProperties.Brand <> "DJ Trivia" Then
            Me.picLogo.Image = Me.picLogoTavern.Image
        End If
        Me.Text = String.Format("About {0}", strName)
        Me.LabelProductName.Text = strName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = strName
        Me.TextBoxDescription.Text = strName
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
