''' <summary>
''' Application menu > About: product, version, company and copyright from the assembly's
''' attributes.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The program's own assembly, whichever process hosts it.
        Dim info As New ApplicationServices.AssemblyInfo(Me.GetType().Assembly)
        Me.Text = "About " & info.Title
        lblProductName.Text = info.ProductName
        lblVersion.Text = "Version " & info.Version.ToString
        lblCompanyName.Text = info.CompanyName
        lblCopyright.Text = info.Copyright
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
