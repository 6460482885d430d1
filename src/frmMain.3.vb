Imports System.DirectoryServices
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Threading
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraCharts
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraBars

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Report Computers Online Status"

    'Backgroundworker ReportComputersPingWorker
    Private Sub ReportComputersPingWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportComputersPingWorker.DoWork
        Try
            Dim ProgressState As Integer = 0

            Dim directorySearcher As New DirectorySearcher()
            If strLastSelectedOU <> "" Then
                directorySearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                directorySearcher.SearchRoot = New DirectoryEntry("")
            End If
            ' A nonzero page size makes FindAll use paged searches, so results beyond the server's
            ' per-query limit are still returned.
            directorySearcher.PageSize = 1000
            directorySearcher.Filter = "(&(objectclass=computer))"
            ' Subtree scope includes computers in nested OUs below the selected one.
            directorySearcher.SearchScope = SearchScope.Subtree

            Dim SearchResultColl As SearchResultCollection = directorySearcher.FindAll
            Dim alACC As New ArrayList
            For Each sr As SearchResult In SearchResultColl

                Dim name As String = ""
                Dim description As String = ""
                Dim OS As String = ""
                Dim OSVersion As String = ""
                Dim rootOU As String = ""
                Dim distinguishedname As String = ""
                Dim dateCreated As Date
                Dim dateChanged As Date

                ' Missing attributes are absent from the result, and indexing (0) on them would
                ' throw, so each read is guarded.
                If sr.Properties.Contains("name") Then name = sr.Properties("name")(0)
                If sr.Properties.Contains("description") Then description = sr.Properties("description")(0)
                If sr.Properties.Contains("operatingsystem") Then OS = sr.Properties("operatingsystem")(0)
                If sr.Properties.Contains("operatingsystemversion") Then OSVersion = sr.Properties("operatingsystemversion")(0)
                If sr.Properties.Contains("whencreated") Then dateCreated = sr.Properties("whencreated")(0)
                If sr.Properties.Contains("whenchanged") Then dateChanged = sr.Properties("whenchanged")(0)
                If sr.Properties.Contains("distinguishedname") Then
                    distinguishedname = sr.Properties("distinguishedname")(0)
                    rootOU = GetRootOU(distinguishedname)
                End If

                ' Status, IP and RTT start empty and are filled in by PingResult once that row's
                ' ping completes.
                alACC.Add(New Report_Computers_Ping(name, "", "", "", description, OS, OSVersion, dateCreated, dateChanged, rootOU, distinguishedname))
                ' A copy of the growing list goes out on every row, so each rebind shows every
                ' computer found so far while the worker adds only to its own list. The progress
                ' value stays 0 and is not used.
                ReportComputersPingWorker.ReportProgress(ProgressState, alACC.Clone())
            Next
        Catch myexception As Exception
            MsgBox(myexception.Message)
        End Try
    End Sub

    Private Sub ReportComputersPingWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportComputersPingWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()
        ' The footer of the Name column shows how many rows are listed.
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportComputersPingWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportComputersPingWorker.RunWorkerCompleted
        For Each gc_column As Object In gvReports.Columns
            ' Filter-row text matches anywhere in a cell instead of only at its start.
            gc_column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        ' With no results the ping loop never runs, so nothing would lower the counter; the UI has
        ' to be re-enabled here.
        If gvReports.Columns.Count <= 0 Then
            SplashScreenManager.CloseForm()
            NavBarControl1.Enabled = True
            gcReports.Enabled = True
            MsgBox("No computers found.", MsgBoxStyle.Information, Title:="Computers Online Status Report")
            Exit Sub
        End If

        ' Pinging starts only after the directory search has finished and every row is bound,
        ' because hosts are read back from the grid.
        Ping_Threadpool()
    End Sub


    'Ping Threadpool

    Private Sub Ping_Threadpool()
        Dim intValue As Integer = gvReports.RowCount
        For iX As Integer = 0 To intValue - 1
            ' A new object per row, so each queued callback keeps its own index and host instead
            ' of sharing loop variables.
            Dim tmpObj As New classPing
            tmpObj.index = iX
            tmpObj.timeout = 1000
            tmpObj.size = 32
            tmpObj.host = Trim(gvReports.GetRowCellValue(iX, "Name"))
            tmpObj.pingDelegate = New pingClassDelegate(AddressOf Me.pingdone)
            ' The counter is raised before the work item is queued, so a ping that finishes
            ' quickly cannot bring it to zero while rows are still being queued.
            Interlocked.Increment(threadcount)
            Try
                ' This limit applies to the whole process thread pool, not just these pings, and
                ' caps it at 25 worker and 25 completion-port threads so at most 25 pings run at
                ' once.
                ThreadPool.SetMaxThreads(25, 25)
                ThreadPool.QueueUserWorkItem(AddressOf tmpObj.ping)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next iX
    End Sub

    Private Sub pingdone(ByVal index As Integer, ByVal result As PingReply)
        If gcReports.InvokeRequired Then
            ' This runs on a pool thread, so the grid is updated on the UI thread; BeginInvoke
            ' does not wait, so the pool thread is freed right away.
            gcReports.BeginInvoke(New pingClassDelegate(AddressOf Me.PingResult), New Object() {index, result})
        Else
            Me.PingResult(index, result)
        End If
    End Sub

    Public Sub PingResult(ByVal index As Integer, ByVal result As PingReply)
        Try
            If result.Status = IPStatus.Success Then
                gvReports.SetRowCellValue(index, "Status", result.Status)
                gvReports.SetRowCellValue(index, "IP", result.Address.ToString())
                ' Example: a round trip of 12 is shown as the text "12 ms".
                gvReports.SetRowCellValue(index, "RTT", result.RoundtripTime.ToString() & " ms")
            Else
                ' For a failed ping only the status is written, so IP and RTT keep the empty
                ' values set when the row was created.
                gvReports.SetRowCellValue(index, "Status", result.Status)
            End If
        Catch myexception As Exception
            gvReports.SetRowCellValue(index, "Status", "Error (Possibly not in DNS)")
        End Try
        ' Only the last ping to report closes the splash screen and re-enables navigation and the
        ' grid; if a row never reports back, the form stays disabled.
        If Interlocked.Decrement(threadcount) = 0 Then
            lblStatus.Caption = "Ready."
            SplashScreenManager.CloseForm()
            NavBarControl1.Enabled = True
            gcReports.Enabled = True
        Else
            lblStatus.Caption = threadcount & " remaining..."
        End If
    End Sub

#End Region


#Region "Report Computers: Associated OU"

    'Backgroundworker ReportComputersOUWorker
    Private Sub ReportComputersOUWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportComputersOUWorker.DoWork
        Try
            Dim ProgressState As Integer = 0

            Dim directorySearcher As New DirectorySearcher()
            If strLastSelectedOU <> "" Then
                directorySearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                directorySearcher.SearchRoot = New DirectoryEntry("")
            End If
            directorySearcher.PageSize = 1000
            directorySearcher.Filter = "(&(objectclass=computer))"
            directorySearcher.SearchScope = SearchScope.Subtree

            Dim SearchResultColl As SearchResultCollection = directorySearcher.FindAll
            Dim alACC As New ArrayList
            Dim temp_OScount As Integer = 0
            For Each sr As SearchResult In SearchResultColl

                Dim name As String = ""
                Dim description As String = ""
                Dim OS As String = ""
                Dim OSVersion As String = ""
                Dim rootOU As String = ""
                Dim distinguishedname As String = ""
                Dim dateCreated As String = ""
                Dim dateChanged As String = ""

                If sr.Properties.Contains("name") Then name = sr.Properties("name")(0)
                If sr.Properties.Contains("description") Then description = sr.Properties("description")(0)
                If sr.Properties.Contains("operatingsystem") Then
                    OS = sr.Properties("operatingsystem")(0)
                    ' Counts computers per operating system string. Example: three computers
                    ' reporting the same value give that key a count of 3. Computers with no
                    ' operatingsystem attribute are not counted.
                    If Not OSDictionary.ContainsKey(sr.Properties("operatingsystem")(0)) Then
                        OSDictionary.Add(sr.Properties("operatingsystem")(0), 1)
                    Else
                        If OSDictionary.TryGetValue(sr.Properties("operatingsystem")(0), temp_OScount) Then
                            OSDictionary(sr.Properties("operatingsystem")(0)) = temp_OScount + 1
                        End If
                    End If
                End If
                If sr.Properties.Contains("operatingsystemversion") Then OSVersion = sr.Properties("operatingsystemversion")(0)
                If sr.Properties.Contains("whenCreated") Then dateCreated = sr.Properties("whenCreated")(0)
                If sr.Properties.Contains("whenChanged") Then dateChanged = sr.Properties("whenChanged")(0)
                If sr.Properties.Contains("distinguishedname") Then
                    distinguishedname = sr.Properties("distinguishedname")(0)
                    rootOU = GetRootOU(distinguishedname)
                End If

                alACC.Add(New Report_Computers_OS(name, description, OS, OSVersion, CDate(dateCreated), CDate(dateChanged), rootOU, distinguishedname))
                ReportComputersOUWorker.ReportProgress(ProgressState, alACC.Clone())
            Next

        Catch myexception As Exception
            MsgBox(myexception.Message)
        End Try
    End Sub

    Private Sub ReportComputersOUWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportComputersOUWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportComputersOUWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportComputersOUWorker.RunWorkerCompleted
        For Each gc_column As Object In gvReports.Columns
            gc_column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        If gvReports.Columns.Count <= 0 Then
            SplashScreenManager.CloseForm()
            NavBarControl1.Enabled = True
            gcReports.Enabled = True
            MsgBox("No computers found.", MsgBoxStyle.Information, Title:="Operating System Report")
            Exit Sub
        End If

        Try
            ccReports.Series.Clear()
            ' One bar per distinct operating system, with its count as the value.
            Dim newSeries As Series = New Series("Operating Systems", ViewType.Bar)
            ' Labels show the operating system name.
            newSeries.Label.PointOptions.PointView = PointView.Argument
            newSeries.Label.PointOptions.ValueNumericOptions.Format = NumericFormat.Percent
            newSeries.Label.PointOptions.ValueNumericOptions.Precision = 0
            newSeries.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
            For Each kvp As KeyValuePair(Of String, Integer) In OSDictionary
                newSeries.Points.Add(New SeriesPoint(kvp.Key, kvp.Value))
            Next
            tabChart.PageVisible = True
            ccReports.Series.Add(newSeries)

            ' The cast can fail when the chart does not use an XY diagram, so axis settings are
            ' applied only when it does.
            Dim diagram As XYDiagram = TryCast(ccReports.Diagram, XYDiagram)
            If Not diagram Is Nothing Then
                ' Slanted axis labels keep long operating system names from overlapping.
                diagram.AxisX.Label.Angle = -30
                diagram.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
            End If
        Catch ex As Exception

        End Try

        SplashScreenManager.CloseForm()
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
    End Sub

#End Region


#Region "Report Computers: Created"

    'Backgroundworker ReportComputersCreatedWorker
    Private Sub ReportComputersCreatedWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportComputersCreatedWorker.DoWork
        Try
            Dim ProgressState As Integer = 0

            Dim directorySearcher As New DirectorySearcher()
            If strLastSelectedOU <> "" Then
                directorySearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                directorySearcher.SearchRoot = New DirectoryEntry("")
            End If
            directorySearcher.PageSize = 1000
            directorySearcher.Filter = "(&(objectclass=computer))"
            directorySearcher.SearchScope = SearchScope.Subtree

            Dim SearchResultColl As SearchResultCollection = directorySearcher.FindAll
            Dim alACC As New ArrayList
            For Each sr As SearchResult In SearchResultColl

                Dim name As String = ""
                Dim description As String = ""
                Dim OS As String = ""
                Dim OSVersion As String = ""
                Dim rootOU As String = ""
                Dim distinguishedname As String = ""
                Dim dateCreated As String = ""
                Dim dateChanged As String = ""

                If sr.Properties.Contains("name") Then name = sr.Properties("name")(0)
                If sr.Properties.Contains("description") Then description = sr.Properties("description")(0)
                If sr.Properties.Contains("operatingsystem") Then OS = sr.Properties("operatingsystem")(0)
                If sr.Properties.Contains("operatingsystemversion") Then OSVersion = sr.Properties("operatingsystemversion")(0)
                If sr.Properties.Contains("whenCreated") Then
                    dateCreated = sr.Properties("whenCreated")(0)
                    ' Keyed by computer name: when two computers share a name, only the first one
                    ' found is put on the calendar.
                    If Not CreatedDictionary.ContainsKey(sr.Properties("name")(0)) Then
                        CreatedDictionary.Add(sr.Properties("name")(0), CDate(dateCreated))
                    End If
                End If
                If sr.Properties.Contains("whenChanged") Then dateChanged = sr.Properties("whenChanged")(0)
                If sr.Properties.Contains("distinguishedname") Then
                    distinguishedname = sr.Properties("distinguishedname")(0)
                    rootOU = GetRootOU(distinguishedname)
                End If

                alACC.Add(New Report_Computers_Created(name, description, OS, OSVersion, dateCreated, dateChanged, rootOU, distinguishedname))
                ReportComputersCreatedWorker.ReportProgress(ProgressState, alACC.Clone())
            Next
        Catch myexception As Exception
            MsgBox(myexception.Message)
        End Try
    End Sub

    Private Sub ReportComputersCreatedWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportComputersCreatedWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportComputersCreatedWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportComputersCreatedWorker.RunWorkerCompleted
        For Each gc_column As Object In gvReports.Columns
            gc_column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        ' Appointments from an earlier run are cleared first, so running the report again does not
        ' duplicate them.
        SchedulerControl1.Storage.Appointments.Clear()

        For Each kvp As KeyValuePair(Of String, Date) In CreatedDictionary
            Dim apt As Appointment
            apt = SchedulerControl1.Storage.CreateAppointment(AppointmentType.Normal)
            ' Each computer becomes one appointment at its creation time, with its name as the
            ' subject.
            apt.Start = kvp.Value
            ' The description holds the creation date as text.
            apt.Description = CStr(kvp.Value)
            apt.AllDay = False
            apt.Subject = kvp.Key
            SchedulerControl1.Storage.Appointments.Add(apt)
        Next

        tabCalendar.PageVisible = True

        SplashScreenManager.CloseForm()
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No computers found.", MsgBoxStyle.Information, Title:="Computers Created Report")
        End If
    End Sub

#End Region


#Region "Report Computers: Disabled Accounts"

    'Backgroundworker ReportComputersDisabledWorker
    Private Sub ReportComputersDisabledWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportComputersDisabledWorker.DoWork
        Try
            Dim ProgressState As Integer = 0

            Dim directorySearcher As New DirectorySearcher()
            If strLastSelectedOU <> "" Then
                directorySearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                directorySearcher.SearchRoot = New DirectoryEntry("")
            End If
            directorySearcher.PageSize = 1000
            directorySearcher.Filter = "(&(objectclass=computer))"
            directorySearcher.SearchScope = SearchScope.Subtree

            Dim SearchResultColl As SearchResultCollection = directorySearcher.FindAll
            Dim alACC As New ArrayList
            For Each sr As SearchResult In SearchResultColl
                ' Only computers whose disable bit is set are listed.
                If IsAccountActive(sr.Properties("useraccountcontrol")(0)) = False Then
                    Dim name As String = ""
                    Dim description As String = ""
                    Dim rootOU As String = ""
                    Dim distinguishedname As String = ""

                    If sr.Properties.Contains("name") Then name = sr.Properties("name")(0)
                    If sr.Properties.Contains("description") Then description = sr.Properties("description")(0)
                    If sr.Properties.Contains("distinguishedname") Then
                        distinguishedname = sr.Properties("distinguishedname")(0)
                        rootOU = GetRootOU(distinguishedname)
                    End If

                    alACC.Add(New Report_Computers(name, description, rootOU, distinguishedname))
                    ReportComputersDisabledWorker.ReportProgress(ProgressState, alACC.Clone())
                End If
            Next
        Catch myexception As Exception
            MsgBox(myexception.Message)
        End Try
    End Sub

    Private Sub ReportComputersDisabledWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportComputersDisabledWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportComputersDisabledWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportComputersDisabledWorker.RunWorkerCompleted
        For Each gc_column As Object In gvReports.Columns
            gc_column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        SplashScreenManager.CloseForm()
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No disabled computers found.", MsgBoxStyle.Information, Title:="Disabled Computers Report")
        End If
    End Sub

#End Region


#Region "Report Computers: Bitlocker Recovery Keys"

    'Backgroundworker ReportComputersBitlockerWorker
    Private Sub ReportComputersBitlockerWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportComputersBitlockerWorker.DoWork
        Try
            Dim ProgressState As Integer = 0

            Dim directorySearcher As New DirectorySearcher()
            If strLastSelectedOU <> "" Then
                directorySearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                directorySearcher.SearchRoot = New DirectoryEntry("")
            End If
            directorySearcher.PageSize = 1000
            directorySearcher.Filter = "(&(objectclass=computer))"
            directorySearcher.SearchScope = SearchScope.Subtree

            Dim SearchResultColl As SearchResultCollection = directorySearcher.FindAll
            Dim alACC As New ArrayList
            For Each sr As SearchResult In SearchResultColl
                Dim name As String = ""
                Dim description As String = ""

                If sr.Properties.Contains("name") Then name = sr.Properties("name")(0)
                If sr.Properties.Contains("description") Then description = sr.Properties("description")(0)

                ' The recovery passwords are stored in msFVE-RecoveryInformation objects directly
                ' below the computer object.
                Dim keySearcher As New DirectorySearcher(sr.GetDirectoryEntry())
                keySearcher.PageSize = 1000
                keySearcher.Filter = "(&(objectclass=msFVE-RecoveryInformation))"
                keySearcher.SearchScope = SearchScope.OneLevel

                For Each kr As SearchResult In keySearcher.FindAll
                    Dim info As New BitlockerInfo
                    Dim dateCreated As String = ""
                    Dim dateChanged As String = ""

                    If kr.Properties.Contains("msFVE-RecoveryPassword") Then info.RecoveryPassword = kr.Properties("msFVE-RecoveryPassword")(0)
                    If kr.Properties.Contains("whenCreated") Then dateCreated = kr.Properties("whenCreated")(0)
                    If kr.Properties.Contains("whenChanged") Then dateChanged = kr.Properties("whenChanged")(0)
                    If kr.Properties.Contains("distinguishedname") Then info.DistinguishedName = kr.Properties("distinguishedname")(0)

                    alACC.Add(New Record_Computers_Bitlocker(name, description, info.RecoveryPassword, dateCreated, dateChanged, info.DistinguishedName))
                    ReportComputersBitlockerWorker.ReportProgress(ProgressState, alACC.Clone())
                Next
            Next
        Catch myexception As Exception
            MsgBox(myexception.Message)
        End Try
    End Sub

    Private Sub ReportComputersBitlockerWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportComputersBitlockerWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportComputersBitlockerWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportComputersBitlockerWorker.RunWorkerCompleted
        For Each gc_column As Object In gvReports.Columns
            gc_column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        SplashScreenManager.CloseForm()
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No Bitlocker recovery keys found.", MsgBoxStyle.Information, Title:="Bitlocker Recovery Keys Report")
        End If
    End Sub

#End Region


#Region "Report Locked Users"

    'Backgroundworker ReportUsersLockedWorker
    Private Sub ReportUsersLockedWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportUsersLockedWorker.DoWork
        Try
            Dim ProgressState As Integer = 0

            Dim directorySearcher As New DirectorySearcher()
            If strLastSelectedOU <> "" Then
                directorySearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                directorySearcher.SearchRoot = New DirectoryEntry("")
            End If
            directorySearcher.PageSize = 1000
            ' objectcategory=person leaves out computer accounts, which also have
            ' objectclass=user; lockoutTime>=1 keeps only accounts whose lockoutTime is nonzero,
            ' since 0 means unlocked.
            directorySearcher.Filter = "(&(objectclass=user)(objectcategory=person)(lockoutTime>=1))"
            directorySearcher.SearchScope = SearchScope.Subtree

            Dim SearchResultColl As SearchResultCollection = directorySearcher.FindAll
            Dim alACC As New ArrayList
            For Each sr As SearchResult In SearchResultColl

                Dim name As String = ""
                Dim fname As String = ""
                Dim mname As String = ""
                Dim lname As String = ""
                Dim description As String = ""
                Dim rootOU As String = ""
                Dim distinguishedname As String = ""

                If sr.Properties.Contains("name") Then name = sr.Properties("name")(0)
                If sr.Properties.Contains("givenname") Then fname = sr.Properties("givenname")(0)
                If sr.Properties.Contains("initials") Then mname = sr.Properties("initials")(0)
                If sr.Properties.Contains("sn") Then lname = sr.Properties("sn")(0)
                If sr.Properties.Contains("description") Then description = sr.Properties("description")(0)
                If sr.Properties.Contains("distinguishedname") Then
                    distinguishedname = sr.Properties("distinguishedname")(0)
                    rootOU = GetRootOU(distinguishedname)
                End If

                ' The grid gets the whole list again after every user found, the same as in the
                ' computer reports.
                alACC.Add(New Report_Users(name, fname, mname, lname, description, rootOU, distinguishedname))
                ReportUsersLockedWorker.ReportProgress(ProgressState, alACC.Clone())
            Next
        Catch myexception As Exception
            MsgBox(myexception.Message)
        End Try
    End Sub

    Private Sub ReportUsersLockedWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersLockedWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

#End Region

End Class
