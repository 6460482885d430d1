Imports System.Net.NetworkInformation

''' <summary>Each report started from its navigation item against the directory stand-in.</summary>
Public Class ReportTests
    <Fact>
    Public Sub UsersDisabledAccountsListsOnlyDisabledUsers()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_DisabledAccounts)
                   Assert.Equal({"mjones"}, Names(form))
                   Assert.Equal("Sales", Cell(form, "mjones", "RootOU"))
               End Sub)
    End Sub

    <Fact>
    Public Sub LockedAccountsListsOnlyLockedUsers()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_LockedAccounts)
                   Assert.Equal({"tbrown"}, Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub LoginScriptListsEveryPersonWithTheirScript()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_LogonScript)
                   Assert.Equal({"adavis", "bwilson", "jsmith", "mjones", "rgreen", "tbrown"}, Names(form))
                   Assert.Equal("logon.bat", Cell(form, "jsmith", "LoginScript"))
                   Assert.Equal("", Cell(form, "mjones", "LoginScript"))
                   Assert.Equal("Smith", Cell(form, "jsmith", "Lastname"))
                   ' The completion sets every column's auto-filter to Contains: "ones" matches mid-word.
                   form.gcReports.Controls.Find("AutoFilter_Name", True).Single().Text = "ones"
                   Assert.Equal({"mjones"}, Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub NoPasswordExpirationListsOnlyNeverExpiringAccounts()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_NoPasswordExpiration)
                   Assert.Equal({"adavis"}, Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordNotRequiredListsOnlyThoseAccounts()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_PasswordNotRequired)
                   Assert.Equal({"bwilson"}, Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordLastSetShowsAgeAndBadPasswords()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_PasswordLastSet)
                   Assert.Equal(6, Names(form).Length)
                   Assert.Equal((Now - Date.FromFileTime(130135158000000000)).Days, CInt(Cell(form, "jsmith", "DaysSinceLastChange")))
                   Assert.Equal(0, CInt(Cell(form, "mjones", "DaysSinceLastChange")))
                   Assert.Equal(5, CInt(Cell(form, "tbrown", "BadPasswordCount")))
                   Assert.Equal(CStr(Date.FromFileTime(134417953200000000)), Cell(form, "tbrown", "BadPasswordTime"))
                   ' mjones, found after jsmith, has no badPasswordTime: not jsmith's.
                   Assert.Equal(CStr(DateTime.MinValue), Cell(form, "mjones", "BadPasswordTime"))
               End Sub)
    End Sub

    <Fact>
    Public Sub LastLogonTimeShowsEachUsersLastLogon()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_LastLogonTime)
                   Assert.Equal(6, Names(form).Length)
                   Assert.Equal(CStr(Date.FromFileTime(134417415000000000)), Cell(form, "jsmith", "LastLogon"))
                   Assert.DoesNotContain("localhost", Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordExpirationTimeAddsTheDomainsMaximumAgeAndFillsTheCalendar()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_PasswordExpirationTime)
                   Assert.Equal(6, Names(form).Length)
                   Dim expected As Date = Date.FromFileTime(130135158000000000).AddDays(42)
                   Assert.Equal(CStr(expected), Cell(form, "jsmith", "PasswordExpiration"))
                   ' mjones, found after jsmith, has no pwdLastSet: not jsmith's date.
                   Assert.Equal(CStr(DateTime.MinValue), Cell(form, "mjones", "PasswordExpiration"))
                   ' One appointment per user whose password expires: none for adavis (66048).
                   Dim subjects = form.SchedulerStorage1.Appointments.Cast(Of DevExpress.XtraScheduler.Appointment).Select(Function(a) a.Subject).OrderBy(Function(s) s).ToArray()
                   Assert.Equal({"bwilson", "jsmith", "mjones", "rgreen", "tbrown"}, subjects)
                   Assert.True(form.tabCalendar.PageVisible)
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyGroupsListsGroupsWithoutMembers()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmGroupO_EmptyGroups)
                   Assert.Equal({"Old Projects", "Sales Printers"}, Names(form))
               End Sub)
    End Sub

    <Fact>
    Public Sub ComputersCreatedListsComputersAndPutsThemOnTheCalendar()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmComputerO_Created)
                   Assert.Equal({"GHOST-PC", "OLDLAP7", "SRV01", "localhost"}, Names(form))
                   Dim created = form.SchedulerStorage1.Appointments.Cast(Of DevExpress.XtraScheduler.Appointment).ToDictionary(Function(a) a.Subject, Function(a) a.Start)
                   Assert.Equal(4, created.Count)
                   Assert.Equal(New Date(2015, 3, 1, 10, 0, 0), created("SRV01"))
                   Assert.True(form.tabCalendar.PageVisible)
               End Sub)
    End Sub

    <Fact>
    Public Sub OperatingSystemListsComputersAndChartsTheirCount()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmComputerO_OperatingSystem)
                   Assert.Equal({"GHOST-PC", "OLDLAP7", "SRV01", "localhost"}, Names(form))
                   Assert.Equal("Windows Server 2019 Standard", Cell(form, "SRV01", "OperatingSystem"))
                   Dim points = form.ccReports.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).ToDictionary(Function(p) CStr(p.Argument), Function(p) CDbl(p.Values(0)))
                   Assert.Equal(3, points.Count)
                   Assert.Equal(2.0, points("Windows 10 Enterprise"))
                   Assert.Equal(1.0, points("Windows 7 Professional"))
                   Assert.True(form.tabChart.PageVisible)
                   ' An OU without computers: the message, and the window usable again.
                   strLastSelectedOU = "ldap://localhost/ou=Archive,dc=corp,dc=example"
                   Dim shown As Boolean = False
                   WhenOpen(Function(f) f.Text = "Operating System Report", Sub(f)
                                                                                shown = True
                                                                                f.Close()
                                                                            End Sub)
                   RunReport(form, form.navitmComputerO_OperatingSystem)
                   Assert.True(shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckOnlineStatusPingsEachComputer()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   ' The grid's window exists, as when shown, so replies come back to this thread.
                   Dim grid As IntPtr = form.gcReports.Handle
                   Dim captions As New List(Of String)
                   Dim status = FindItem(form, "lblStatus")
                   AddHandler status.TextChanged, Sub() captions.Add(status.Text)
                   RunReport(form, form.navitmPing, 60)
                   ' One ping per row: four rows count down from three.
                   Assert.Equal({"3 remaining...", "2 remaining...", "1 remaining...", "Ready."}, captions)
                   Assert.Equal({"GHOST-PC", "OLDLAP7", "SRV01", "localhost"}, Names(form))
                   Assert.Equal(IPStatus.Success.ToString, Cell(form, "localhost", "Status"))
                   Assert.Equal("127.0.0.1", Cell(form, "localhost", "IP"))
                   Assert.EndsWith(" ms", CStr(Cell(form, "localhost", "RTT")))
                   Assert.Equal("Error (Possibly not in DNS)", Cell(form, "GHOST-PC", "Status"))
                   Assert.Equal("Ready.", form.lblStatus.Caption)
               End Sub)
    End Sub

    <Fact>
    Public Sub ComputersDisabledAccountsListsOnlyDisabledComputers()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmComputerO_DisabledAccounts)
                   Assert.Equal({"SRV01"}, Names(form))
                   Assert.Equal("IT", Cell(form, "SRV01", "RootOU"))
               End Sub)
    End Sub

    <Fact>
    Public Sub BitlockerRecoveryKeysListsEachKeyUnderItsComputer()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmComputerO_Bitlocker)
                   Assert.Equal({"localhost", "localhost"}, Names(form))
                   Assert.Contains("111111-222222-333333-444444-555555-666666-777777-888888", Cells(form, "BitlockerRecoveryKey"))
                   Assert.Contains(New Date(2013, 5, 20, 10, 0, 0), Enumerable.Range(0, 2).Select(Function(i) CDate(form.gvReports.GetRowCellValue(i, "WhenCreated"))))
               End Sub)
    End Sub

    <Fact>
    Public Sub CustomFilterListsWhatTheTypedFilterMatches()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   WhenOpen(Of frmCustomFilter)(Sub(dialog)
                                                    dialog.txtFilter.Text = "(displayName=*)"
                                                    dialog.btnOK.PerformClick()
                                                End Sub)
                   FindItem(form.NavBarControl1, form.navitmCustom_Filter.Name).PerformClick()
                   PumpUntil(Function() form.NavBarControl1.Enabled)
                   Assert.Equal({"Helpdesk Staff", "Old Projects", "adavis", "jsmith", "rgreen"}, Names(form))
                   Assert.Equal("John Smith", Cell(form, "jsmith", "DisplayName"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ReportsAreScopedToTheOuSelectedInTheExplorer()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim root = form.TreeList_Explorer.AppendNode(New Object() {"CORP.EXAMPLE"}, Nothing)
                   form.TreeList_Explorer.FocusedNode = form.TreeList_Explorer.AppendNode(New Object() {"Sales"}, root, Sales)
                   Assert.Equal(Sales, form.lblSelection.Caption)
                   RunReport(form, form.navitmUserO_LogonScript)
                   Assert.Equal({"jsmith", "mjones", "rgreen", "tbrown"}, Names(form))
               End Sub)
    End Sub
End Class
