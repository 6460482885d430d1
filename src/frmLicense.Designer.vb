<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim QlmBaseControlProperties1 As QlmControls.QlmBaseControlProperties = New QlmControls.QlmBaseControlProperties()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicense))
        Me.QlmExpressLicenseValidationControl1 = New QlmControls.QlmExpressLicenseValidationControl()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'QlmExpressLicenseValidationControl1
        '
        Me.QlmExpressLicenseValidationControl1.BackColor = System.Drawing.Color.White
        Me.QlmExpressLicenseValidationControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QlmExpressLicenseValidationControl1.Location = New System.Drawing.Point(0, 0)
        Me.QlmExpressLicenseValidationControl1.Name = "QlmExpressLicenseValidationControl1"
        Me.QlmExpressLicenseValidationControl1.QlmActivationKey = ""
        Me.QlmExpressLicenseValidationControl1.QlmCloseButtonVisible = True
        Me.QlmExpressLicenseValidationControl1.QlmComputerID = ""
        Me.QlmExpressLicenseValidationControl1.QlmComputerKey = ""
        Me.QlmExpressLicenseValidationControl1.QlmEncryptionKey = "<ENCRYPTION_KEY>"
        Me.QlmExpressLicenseValidationControl1.QlmEvaluationHaveKeyRadioButtonText = "I have a license key"
        Me.QlmExpressLicenseValidationControl1.QlmEvaluationLicenseKey = "<EVALUATION_LICENSE_KEY>"
        Me.QlmExpressLicenseValidationControl1.QlmEvaluationTrialChecked = False
        Me.QlmExpressLicenseValidationControl1.QlmEvaluationTrialHelpText = ""
        Me.QlmExpressLicenseValidationControl1.QlmEvaluationTrialRadioButtonText = "I want to evaluate the software"
        Me.QlmExpressLicenseValidationControl1.QlmEvaluationVisible = True
        Me.QlmExpressLicenseValidationControl1.QlmFormBackColor = System.Drawing.Color.White
        Me.QlmExpressLicenseValidationControl1.QlmFormBackColor2 = System.Drawing.Color.White
        Me.QlmExpressLicenseValidationControl1.QlmGUID = "<PRODUCT_GUID>"
        Me.QlmExpressLicenseValidationControl1.QlmHeaderBackColor = System.Drawing.Color.White
        Me.QlmExpressLicenseValidationControl1.QlmHeaderBackColor2 = System.Drawing.Color.White
        QlmBaseControlProperties1.EQlmEncryptionKey = "<ENCRYPTED_ENCRYPTION_KEY>"
        QlmBaseControlProperties1.EQlmGUID = "<ENCRYPTED_PRODUCT_GUID>"
        QlmBaseControlProperties1.EQlmProductID = "<ENCRYPTED_PRODUCT_ID>"
        QlmBaseControlProperties1.EQlmWebCommunicationEncryptionKey = "<ENCRYPTED_WEB_COMMUNICATION_KEY>"
        QlmBaseControlProperties1.QlmComputerID = ""
        QlmBaseControlProperties1.QlmEncryptionKey = "<ENCRYPTION_KEY>"
        QlmBaseControlProperties1.QlmEvaluationLicenseKey = ""
        QlmBaseControlProperties1.QlmEvaluationPerUser = True
        QlmBaseControlProperties1.QlmFavorMachineLevelLicenseKey = False
        QlmBaseControlProperties1.QlmFormatLicenseKey = True
        QlmBaseControlProperties1.QlmFormatLicenseKeyGroupSize = 5
        QlmBaseControlProperties1.QlmGUID = "<PRODUCT_GUID>"
        QlmBaseControlProperties1.QlmLicenseStatus = CType(8, QlmLicenseLib.ELicenseStatus)
        QlmBaseControlProperties1.QlmLicenseType = CType(0, QlmControls.QlmBaseControl.LicenseType)
        QlmBaseControlProperties1.QlmMajorVersion = 1
        QlmBaseControlProperties1.QlmMinorVersion = 0
        QlmBaseControlProperties1.QlmProductID = 1
        QlmBaseControlProperties1.QlmProductName = "Ixvivex's AD Audit"
        QlmBaseControlProperties1.QlmPublicKey = "<PUBLIC_KEY>"
        QlmBaseControlProperties1.QlmStoreKeysLocation = CType(1, QlmLicenseLib.EStoreKeysTo)
        QlmBaseControlProperties1.QlmStoreKeysOptions = CType(3, QlmLicenseLib.EStoreKeysOptions)
        QlmBaseControlProperties1.QlmValidateCertificate = True
        QlmBaseControlProperties1.QlmVersion = "5.0.00"
        QlmBaseControlProperties1.QlmWebCommunicationEncryptionKey = "<WEB_COMMUNICATION_KEY>"
        QlmBaseControlProperties1.QlmWebServiceUrl = "http://quicklicensemanager.com/qlmdemov6/qlmservice.asmx"
        Me.QlmExpressLicenseValidationControl1.QlmLicenseProperties = QlmBaseControlProperties1
        Me.QlmExpressLicenseValidationControl1.QlmLicenseType = CType(0, QlmControls.QlmBaseControl.LicenseType)
        Me.QlmExpressLicenseValidationControl1.QlmLogoFont = New System.Drawing.Font("Calibri", 13.0!)
        Me.QlmExpressLicenseValidationControl1.QlmLogoImage = CType(resources.GetObject("QlmExpressLicenseValidationControl1.QlmLogoImage"), System.Drawing.Image)
        Me.QlmExpressLicenseValidationControl1.QlmLogoText = "Ixvivex's License Activation Form"
        Me.QlmExpressLicenseValidationControl1.QlmMajorVersion = 1
        Me.QlmExpressLicenseValidationControl1.QlmMinorVersion = 0
        Me.QlmExpressLicenseValidationControl1.QlmProductID = 1
        Me.QlmExpressLicenseValidationControl1.QlmProductName = "Ixvivex's AD Audit"
        Me.QlmExpressLicenseValidationControl1.QlmPublicKey = "<PUBLIC_KEY>"
        Me.QlmExpressLicenseValidationControl1.QlmStoreKeysLocation = CType(1, QlmLicenseLib.EStoreKeysTo)
        Me.QlmExpressLicenseValidationControl1.QlmStoreKeysOptions = CType(3, QlmLicenseLib.EStoreKeysOptions)
        Me.QlmExpressLicenseValidationControl1.QlmValidateCertificate = True
        Me.QlmExpressLicenseValidationControl1.QlmVersion = "5.0.00"
        Me.QlmExpressLicenseValidationControl1.QlmWebCommunicationEncryptionKey = "<WEB_COMMUNICATION_KEY>"
        Me.QlmExpressLicenseValidationControl1.QlmWebServiceUrl = "http://quicklicensemanager.com/qlmdemov6/qlmservice.asmx"
        Me.QlmExpressLicenseValidationControl1.Size = New System.Drawing.Size(502, 359)
        Me.QlmExpressLicenseValidationControl1.TabIndex = 0
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(398, 90)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(92, 13)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Purchase License"
        '
        'frmLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 359)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.QlmExpressLicenseValidationControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLicense"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "License Activation Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents QlmExpressLicenseValidationControl1 As QlmControls.QlmExpressLicenseValidationControl
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
