''' <summary>
''' Application menu > About: product, version, company and copyright from the assembly's
''' attributes.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblCompanyName.Text = My.Application.Info.CompanyName
        lblCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
