''' <summary>
''' Handles the license form's events: when the validation control closes, the license is checked
''' again, and the form then either ends the process or just closes itself.
''' </summary>
Public Class frmLicense
    Private Sub QlmExpressLicenseValidationControl1_QlmClose() Handles QlmExpressLicenseValidationControl1.QlmClose
        Dim validator As New QLM.LicenseValidator
        If validator.ValidateLicenseAtStartup("", False, "") = False Then
            ' Environment.Exit stops the whole application with code zero, not just this form.
            Environment.Exit(0)
        Else
            Close()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.ixvivex.example/purchase/")
    End Sub

    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
