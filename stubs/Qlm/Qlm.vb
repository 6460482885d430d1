' Stand-in for the licence library (QlmLicenseLib, QlmControls) and its licence server.
' It holds only the members the program calls and always refuses: no key, setting or date
' makes a licence valid here.
Imports System.Drawing
Imports System.Windows.Forms

Namespace QlmLicenseLib
    Public Enum ELicenseStatus
        EKeyInvalid = 8
    End Enum

    Public Enum EStoreKeysTo
        ERegistry = 1
    End Enum

    Public Enum EStoreKeysOptions
        EStoreKeysPerUser = 3
    End Enum
End Namespace

Namespace QLM
    ''' <summary>Checks the stored licence at start-up; with no licence server here it never passes.</summary>
    Public Class LicenseValidator
        Public Function ValidateLicenseAtStartup(ByVal computerID As String, ByVal needsActivation As Boolean, ByVal errorMsg As String) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace QlmControls
    Public Class QlmBaseControl
        Inherits UserControl

        Public Enum LicenseType
            Activation = 0
        End Enum
    End Class

    ''' <summary>The settings the designer hands to the validation control; only held.</summary>
    Public Class QlmBaseControlProperties
        Public Property EQlmEncryptionKey As String
        Public Property EQlmGUID As String
        Public Property EQlmProductID As String
        Public Property EQlmWebCommunicationEncryptionKey As String
        Public Property QlmComputerID As String
        Public Property QlmEncryptionKey As String
        Public Property QlmEvaluationLicenseKey As String
        Public Property QlmEvaluationPerUser As Boolean
        Public Property QlmFavorMachineLevelLicenseKey As Boolean
        Public Property QlmFormatLicenseKey As Boolean
        Public Property QlmFormatLicenseKeyGroupSize As Integer
        Public Property QlmGUID As String
        Public Property QlmLicenseStatus As QlmLicenseLib.ELicenseStatus
        Public Property QlmLicenseType As QlmBaseControl.LicenseType
        Public Property QlmMajorVersion As Integer
        Public Property QlmMinorVersion As Integer
        Public Property QlmProductID As Integer
        Public Property QlmProductName As String
        Public Property QlmPublicKey As String
        Public Property QlmStoreKeysLocation As QlmLicenseLib.EStoreKeysTo
        Public Property QlmStoreKeysOptions As QlmLicenseLib.EStoreKeysOptions
        Public Property QlmValidateCertificate As Boolean
        Public Property QlmVersion As String
        Public Property QlmWebCommunicationEncryptionKey As String
        Public Property QlmWebServiceUrl As String
    End Class

    ''' <summary>
    ''' The activation panel: shows the texts it is given, a key box, Activate (which refuses every
    ''' key with a message) and Close (which raises QlmClose).
    ''' </summary>
    Public Class QlmExpressLicenseValidationControl
        Inherits QlmBaseControl

        Public Event QlmClose()

        Private ReadOnly lblLogo As New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly lblProduct As New Label With {.Location = New Point(12, 50), .AutoSize = True}
        Private ReadOnly picLogo As New PictureBox With {.Location = New Point(440, 4), .Size = New Size(32, 32)}
        Private ReadOnly rbTrial As New RadioButton With {.Location = New Point(12, 80), .Width = 300}
        Private ReadOnly rbHaveKey As New RadioButton With {.Location = New Point(12, 105), .Width = 300, .Checked = True}
        Private ReadOnly txtKey As New TextBox With {.Location = New Point(12, 135), .Width = 360, .Name = "txtKey"}
        Private ReadOnly btnActivate As New Button With {.Location = New Point(12, 170), .Text = "Activate", .Name = "btnActivate"}
        Private ReadOnly btnClose As New Button With {.Location = New Point(100, 170), .Text = "Close", .Name = "btnClose"}

        Public Sub New()
            Controls.AddRange(New Control() {picLogo, lblProduct, rbTrial, rbHaveKey, txtKey, btnActivate, btnClose, lblLogo})
            AddHandler btnActivate.Click, Sub() MessageBox.Show(Me, "The license key '" & txtKey.Text & "' could not be activated: the license server refused it.", lblLogo.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddHandler btnClose.Click, Sub() RaiseEvent QlmClose()
        End Sub

        Public Property QlmLogoText As String
            Get
                Return lblLogo.Text
            End Get
            Set(ByVal value As String)
                lblLogo.Text = value
            End Set
        End Property

        Public Property QlmLogoFont As Font
            Get
                Return lblLogo.Font
            End Get
            Set(ByVal value As Font)
                lblLogo.Font = value
            End Set
        End Property

        Public Property QlmLogoImage As Image
            Get
                Return picLogo.Image
            End Get
            Set(ByVal value As Image)
                picLogo.Image = value
            End Set
        End Property

        Public Property QlmProductName As String
            Get
                Return lblProduct.Text
            End Get
            Set(ByVal value As String)
                lblProduct.Text = value
            End Set
        End Property

        Public Property QlmEvaluationTrialRadioButtonText As String
            Get
                Return rbTrial.Text
            End Get
            Set(ByVal value As String)
                rbTrial.Text = value
            End Set
        End Property

        Public Property QlmEvaluationHaveKeyRadioButtonText As String
            Get
                Return rbHaveKey.Text
            End Get
            Set(ByVal value As String)
                rbHaveKey.Text = value
            End Set
        End Property

        Public Property QlmEvaluationTrialChecked As Boolean
            Get
                Return rbTrial.Checked
            End Get
            Set(ByVal value As Boolean)
                rbTrial.Checked = value
                rbHaveKey.Checked = Not value
            End Set
        End Property

        Public Property QlmEvaluationVisible As Boolean
            Get
                Return rbTrial.Visible
            End Get
            Set(ByVal value As Boolean)
                rbTrial.Visible = value
                rbHaveKey.Visible = value
            End Set
        End Property

        Public Property QlmActivationKey As String
            Get
                Return txtKey.Text
            End Get
            Set(ByVal value As String)
                txtKey.Text = value
            End Set
        End Property

        Public Property QlmCloseButtonVisible As Boolean
            Get
                Return btnClose.Visible
            End Get
            Set(ByVal value As Boolean)
                btnClose.Visible = value
            End Set
        End Property

        Public Property QlmFormBackColor As Color
            Get
                Return BackColor
            End Get
            Set(ByVal value As Color)
                BackColor = value
            End Set
        End Property

        Public Property QlmHeaderBackColor As Color
            Get
                Return lblLogo.BackColor
            End Get
            Set(ByVal value As Color)
                lblLogo.BackColor = value
            End Set
        End Property

        Public Property QlmComputerID As String
        Public Property QlmComputerKey As String
        Public Property QlmEncryptionKey As String
        Public Property QlmEvaluationLicenseKey As String
        Public Property QlmEvaluationTrialHelpText As String
        Public Property QlmFormBackColor2 As Color
        Public Property QlmGUID As String
        Public Property QlmHeaderBackColor2 As Color
        Public Property QlmLicenseProperties As QlmBaseControlProperties
        Public Property QlmLicenseType As LicenseType
        Public Property QlmMajorVersion As Integer
        Public Property QlmMinorVersion As Integer
        Public Property QlmProductID As Integer
        Public Property QlmPublicKey As String
        Public Property QlmStoreKeysLocation As QlmLicenseLib.EStoreKeysTo
        Public Property QlmStoreKeysOptions As QlmLicenseLib.EStoreKeysOptions
        Public Property QlmValidateCertificate As Boolean
        Public Property QlmVersion As String
        Public Property QlmWebCommunicationEncryptionKey As String
        Public Property QlmWebServiceUrl As String
    End Class
End Namespace
