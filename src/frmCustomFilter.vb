Imports System.ComponentModel
Imports DevExpress.XtraSplashScreen

''' <summary>
''' Custom > Custom Filter: takes an LDAP filter and starts the Custom Filter report on the
''' frmMain that opened this dialog.
''' </summary>
Public Class frmCustomFilter
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        strCustomFilter = txtFilter.Text
        Dim main As frmMain = CType(Me.Owner, frmMain)
        Me.Close()

        main.tabChart.PageVisible = False
        main.tabCalendar.PageVisible = False

        main.NavBarControl1.Enabled = False
        main.gcReports.Enabled = False
        main.gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        main.ReportCustomFilterWorker = New BackgroundWorker
        main.ReportCustomFilterWorker.WorkerReportsProgress = True
        main.ReportCustomFilterWorker.WorkerSupportsCancellation = True
        main.ReportCustomFilterWorker.RunWorkerAsync()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
