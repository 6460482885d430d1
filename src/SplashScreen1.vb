''' <summary>
''' The start-up splash that SplashScreenManager2 in frmMain.InitializeComponent shows until the
''' main form appears.
''' </summary>
Public Class SplashScreen1

End Class
