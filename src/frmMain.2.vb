Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager

    ''' <summary>
    ''' Shared, so one count is kept for every frmMain instance rather than one per form. It starts
    ''' at zero when the class is first used.
    ''' </summary>
    Private Shared threadcount As Integer = 0
    ''' <summary>
    ''' Public, unlike the other workers, so code outside this form can reach it. Being WithEvents,
    ''' assigning a new worker moves any Handles-bound handlers to it and detaches them from the old
    ''' one.
    ''' </summary>
    Public WithEvents ReportCustomFilterWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportComputersDisabledWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportComputersOUWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportComputersPingWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportComputersCreatedWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportComputersBitlockerWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportUsersLockedWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportUsersLoginScriptWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportUsersDisabledWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportUsersPasswordNotRequiredWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents ReportUsersNoPasswordExpirationWorker As System.ComponentModel.BackgroundWorker
End Class
