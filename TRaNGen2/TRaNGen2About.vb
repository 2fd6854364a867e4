Public NotInheritable Class TRaNGen2About

    Private Sub TRaNGen2About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Show the product, version, copyright and company information.
        Me.Text = String.Format("About {0}", My.Application.Info.ProductName)
        Me.labelProductName.Text = My.Application.Info.ProductName
        Me.labelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.labelCopyright.Text = My.Application.Info.Copyright
        Me.labelCompanyName.Text = My.Application.Info.CompanyName
    End Sub

End Class
