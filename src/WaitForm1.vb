''' <summary>
''' The wait form every report opens with SplashScreenManager.ShowForm and closes with CloseForm.
''' </summary>
Public Class WaitForm1

End Class
