' Runs several Active Directory reports on BackgroundWorker threads, shows their results in the
' shared DevExpress grid, and provides the ribbon commands that export or print that grid. Each
' report follows the same three steps. DoWork searches from strLastSelectedOU, or from the current
' domain when it is empty, builds one row object per result and reports a copy of the growing list
' after each row. ProgressChanged rebinds gcReports to that copy on the UI thread, and
' RunWorkerCompleted sets contains-style auto filters, closes the wait form and re-enables
' NavBarControl1 and gcReports. The password expiration report also fills PwdExpirationDictionary,
' which its completion handler turns into calendar appointments.
Imports System.ComponentModel
Imports System.DirectoryServices
Imports System.Runtime.InteropServices
Imports DevExpress.XtraPrinting

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to these workers. Each one must hold a
    ''' BackgroundWorker with WorkerReportsProgress set before RunWorkerAsync, because
    ''' ReportProgress throws InvalidOperationException otherwise, and that exception lands in the
    ''' DoWork Catch.
    ''' </summary>
    Private WithEvents ReportUsersPasswordExpirationTimeWorker As BackgroundWorker
    Private WithEvents ReportUsersLastLogonWorker As BackgroundWorker
    Private WithEvents ReportUsersPrimaryGroupWorker As BackgroundWorker
    Private WithEvents ReportGroupsEmptyGroupsWorker As BackgroundWorker

#Region "Users Reports"
    ''' <summary>
    ''' Runs on the UI thread once the worker ends. Every DoWork here catches its own exceptions, so
    ''' this runs either way, and the wait form is closed and the controls re-enabled in every case.
    ''' </summary>
    Private Sub ReportUsersNoPasswordExpirationWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersNoPasswordExpirationWorker.RunWorkerCompleted
        'Applying Static Filter under every column 
        For Each col In gvReports.Columns
            ' Contains makes the grid's auto-filter row match anywhere in the text: typing "adm"
            ' in the Name filter keeps both "admin" and "sysadmin".
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        'Close the wait form
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        'Enable everything
        NavBarControl1.Enabled = True
        gcReports.Enabled = True

        ' Columns are counted instead of rows, because columns only appear once ProgressChanged
        ' has bound a list, and a search with no results never raises ProgressChanged.
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No users found with the No Password Expiration attribute set", MsgBoxStyle.Information, "No Password Expiration Report")
        End If
    End Sub
#End Region

#Region "Users Reports Password Expiration Time"
    ''' <summary>
    ''' Builds one row per person account with the computed password expiry date, and records the
    ''' accounts whose password does expire in PwdExpirationDictionary for the calendar.
    ''' </summary>
    Private Sub ReportUsersPasswordExpirationTimeWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ReportUsersPasswordExpirationTimeWorker.DoWork
        Dim ProgressState As Integer = 0
        Dim GlobalUsersCollection As SearchResultCollection
        Dim myalData As ArrayList
        Dim xRes As SearchResult
        Dim objSearch As DirectorySearcher
        Try
            'Configure the directory search to find all the users
            objSearch = New DirectorySearcher
            ' strLastSelectedOU is used directly as the ADsPath of the search root. An empty
            ' string binds DirectoryEntry to the default domain of the current user, so the report
            ' then spans the whole domain.
            If strLastSelectedOU <> "" Then
                objSearch.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                objSearch.SearchRoot = New DirectoryEntry("")
            End If
            ' A nonzero page size makes the search paged, so results past the server's per-query
            ' limit are still returned.
            objSearch.PageSize = 1000
            ' objectcategory=person removes computer accounts, which also carry objectclass user.
            ' Contacts are person but not user, so both terms are needed to keep only user
            ' accounts.
            objSearch.Filter = "(&(objectclass=user)(objectcategory=person))"
            ' Subtree searches the root and every level under it, so users in nested OUs are
            ' included.
            objSearch.SearchScope = SearchScope.Subtree
            'Execute the directory search
            GlobalUsersCollection = objSearch.FindAll
            ' Each run starts from a new list, so rows from an earlier run are never mixed in. The
            ' grid only changes when ProgressChanged binds a copy of this list.
            myalData = New ArrayList
            ' Read once before the loop because the maximum age is the same for every user.
            Dim maxPasswordAgeDays As Double = GetMaxPasswordAge().TotalDays
            ' The paged results are fetched as the loop enumerates them. A directory error can
            ' therefore surface partway through and end the loop in the Catch, leaving the rows
            ' already reported in the grid.
            For Each xRes In GlobalUsersCollection
                ' All fields restart empty for each result, so an attribute missing on one user
                ' never carries over the previous user's value.
                Dim strName As String = ""
                Dim strGivenName As String = ""
                Dim strMiddleInitial As String = ""
                Dim strLastName As String = ""
                Dim strDescription As String = ""
                Dim pwdExpirationTime As DateTime = DateTime.MinValue
                Dim strDN As String = ""
                Dim strOUPartitionName As String = ""

                ' Only the first value of each attribute is kept. Property names are matched
                ' without regard to case, so "givenname" finds givenName.
                If xRes.Properties.Contains("name") Then
                    strName = xRes.Properties("name")(0)
                End If
                If xRes.Properties.Contains("givenname") Then
                    strGivenName = xRes.Properties("givenname")(0)
                End If
                If xRes.Properties.Contains("initials") Then
                    strMiddleInitial = xRes.Properties("initials")(0)
                End If
                If xRes.Properties.Contains("sn") Then
                    strLastName = xRes.Properties("sn")(0)
                End If
                If xRes.Properties.Contains("description") Then
                    strDescription = xRes.Properties("description")(0)
                End If
                If xRes.Properties.Contains("pwdLastSet") Then
                    ' Expiry date is the last password change plus the domain's maximum password
                    ' age, e.g. set on 1 March with a 42-day maximum gives 12 April. Accounts
                    ' without pwdLastSet keep DateTime's default of 1 January 0001, and that date
                    ' also reaches the calendar. With no maximum age (TimeSpan.MaxValue) the sum would
                    ' pass the last date, so the password never expires: DateTime.MaxValue.
                    pwdExpirationTime = If(maxPasswordAgeDays >= TimeSpan.MaxValue.TotalDays, DateTime.MaxValue, DateAdd("d", maxPasswordAgeDays, DateTime.FromFileTime(xRes.Properties("pwdLastSet")(0))))
                End If
                If xRes.Properties.Contains("distinguishedname") Then
                    strDN = xRes.Properties("distinguishedname")(0)
                    ' GetRootOU is only called when a distinguished name exists; otherwise the OU
                    ' column stays empty.
                    strOUPartitionName = GetRootOU(strDN)
                End If

                ' Only accounts that IsNoPasswordExpiration rejects and whose computed expiry is
                ' not DateTime.MaxValue go to the calendar. Every account still gets a grid row
                ' below.
                If IsNoPasswordExpiration(CInt(xRes.Properties("userAccountControl")(0))) = False AndAlso pwdExpirationTime <> DateTime.MaxValue Then
                    ' The key is the account's name, so two users with the same name in different
                    ' OUs share one entry, and the first one found keeps its date. ContainsKey
                    ' also avoids the ArgumentException that Add throws on a duplicate key.
                    If PwdExpirationDictionary.ContainsKey(xRes.Properties("name")(0)) = False Then
                        PwdExpirationDictionary.Add(xRes.Properties("name")(0), pwdExpirationTime)
                    End If
                End If
                myalData.Add(New Report_Users_PasswordExpirationTime(strName, strGivenName, strMiddleInitial, strLastName, strDescription, pwdExpirationTime, strOUPartitionName, strDN))
                ' ProgressState is always 0; the payload is a copy of the list, sent after every
                ' row, so the grid rebinds once per user and never reads the list being added to.
                ReportUsersPasswordExpirationTimeWorker.ReportProgress(ProgressState, myalData.Clone())
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ReportUsersPasswordExpirationTimeWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersPasswordExpirationTimeWorker.ProgressChanged
        ' A new copy of the list arrives each time, holding every row found so far; ArrayList
        ' raises no change notifications, so the grid shows it by rebinding.
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        ' Columns("Name") needs the bound row type to expose a Name property. The Count summary
        ' then counts the bound rows, for example 250 once the 250th user has been reported, and
        ' it is set again on every rebind.
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    ''' <summary>
    ''' Besides the common completion steps, turns PwdExpirationDictionary into calendar
    ''' appointments before closing the wait form.
    ''' </summary>
    Private Sub ReportUsersPasswordExpirationTimeWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersPasswordExpirationTimeWorker.RunWorkerCompleted
        'Applying Static Filter under every column 
        For Each col In gvReports.Columns
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        ' Clearing first makes the calendar show only the entries now in PwdExpirationDictionary,
        ' instead of adding to appointments from an earlier run.
        SchedulerControl1.Storage.Appointments.Clear()
        For Each pair As KeyValuePair(Of String, DateTime) In PwdExpirationDictionary
            Dim apt As DevExpress.XtraScheduler.Appointment
            ' Normal creates a single non-recurring appointment, one per dictionary entry, which
            ' means one per distinct account name.
            apt = Me.SchedulerControl1.Storage.CreateAppointment(DevExpress.XtraScheduler.AppointmentType.Normal)
            ' The appointment starts at the exact expiry time of day. AllDay False keeps that time
            ' instead of stretching the appointment over the whole day.
            apt.Start = pair.Value
            apt.AllDay = False
            apt.Subject = pair.Key
            ' Description is a string, so the DateTime is converted using the current culture's
            ' date format.
            apt.Description = pair.Value
            Me.SchedulerControl1.Storage.Appointments.Add(apt)
        Next
        ' Only this report makes the calendar tab visible; the other reports here leave its
        ' visibility unchanged.
        tabCalendar.PageVisible = True

        'Close the wait form
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        'Enable everything
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No users found.", MsgBoxStyle.Information, "Password Expiration Time Report")
        End If
    End Sub
#End Region

#Region "User Reports Last Logon"
    ''' <summary>
    ''' Builds one row per person account with the time of its last logon, using the same root,
    ''' filter, scope and paging as the password expiration report.
    ''' </summary>
    Private Sub ReportUsersLastLogonWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ReportUsersLastLogonWorker.DoWork
        Dim ProgressState As Integer = 0
        Dim GlobalUsersCollection As SearchResultCollection
        Dim myalData As ArrayList
        Dim xRes As SearchResult
        Dim objSearch As DirectorySearcher
        Try
            'Configure the directory search to find all the users
            objSearch = New DirectorySearcher
            If strLastSelectedOU <> "" Then
                objSearch.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                objSearch.SearchRoot = New DirectoryEntry("")
            End If
            objSearch.PageSize = 1000
            objSearch.Filter = "(&(objectclass=user)(objectcategory=person))"
            objSearch.SearchScope = SearchScope.Subtree
            'Execute the directory search
            GlobalUsersCollection = objSearch.FindAll
            myalData = New ArrayList

            For Each xRes In GlobalUsersCollection
                Dim strName As String = ""
                Dim strGivenName As String = ""
                Dim strMiddleInitial As String = ""
                Dim strLastName As String = ""
                Dim strDescription As String = ""
                Dim strLastLogon As String = ""
                Dim strDN As String = ""
                Dim strOUPartitionName As String = ""

                If xRes.Properties.Contains("name") Then
                    strName = xRes.Properties("name")(0)
                End If
                If xRes.Properties.Contains("givenname") Then
                    strGivenName = xRes.Properties("givenname")(0)
                End If
                If xRes.Properties.Contains("initials") Then
                    strMiddleInitial = xRes.Properties("initials")(0)
                End If
                If xRes.Properties.Contains("sn") Then
                    strLastName = xRes.Properties("sn")(0)
                End If
                If xRes.Properties.Contains("description") Then
                    strDescription = xRes.Properties("description")(0)
                End If
                ' lastLogon is not replicated between domain controllers, so the time shown is the
                ' one recorded by the controller that answered this search. Users who have no
                ' value for it keep an empty string.
                If xRes.Properties.Contains("lastlogon") Then
                    ' FromFileTime converts the file time to local time, and the result is then
                    ' stored as text in the current culture's format.
                    strLastLogon = DateTime.FromFileTime(xRes.Properties("lastlogon")(0))
                End If
                If xRes.Properties.Contains("distinguishedname") Then
                    strDN = xRes.Properties("distinguishedname")(0)
                    strOUPartitionName = GetRootOU(strDN)
                End If

                myalData.Add(New Report_Users_LastLogon(strName, strGivenName, strMiddleInitial, strLastName, strDescription, strLastLogon, strOUPartitionName, strDN))
                ReportUsersLastLogonWorker.ReportProgress(ProgressState, myalData.Clone())
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ReportUsersLastLogonWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersLastLogonWorker.ProgressChanged
        ' Same rebinding as the other ProgressChanged handlers: each new copy replaces the
        ' previous data source, so only the latest one is shown.
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportUsersLastLogonWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersLastLogonWorker.RunWorkerCompleted
        'Applying Static Filter under every column 
        For Each col In gvReports.Columns
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        'Close the wait form
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        'Enable everything
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No users found.", MsgBoxStyle.Information, "Last Logon Report")
        End If
    End Sub
#End Region

#Region "Users Report List of Users along with their Primary Group"
    ''' <summary>
    ''' Lists every person account with the name returned by GetPrimaryGroupName. That lookup needs
    ''' its own directory query for each user, so this report issues one extra search per row.
    ''' </summary>
    Private Sub ReportUsersPrimaryGroupWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ReportUsersPrimaryGroupWorker.DoWork
        Dim ProgressState As Integer = 0
        Dim GlobalUsersCollection As SearchResultCollection
        Dim myalData As ArrayList
        Dim xRes As SearchResult
        Dim objSearch As DirectorySearcher

        Try
            'Configure the directory search to find all the users
            objSearch = New DirectorySearcher
            If strLastSelectedOU <> "" Then
                objSearch.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                objSearch.SearchRoot = New DirectoryEntry("")
            End If
            objSearch.PageSize = 1000
            objSearch.Filter = "(&(objectclass=user)(objectcategory=person))"
            objSearch.SearchScope = SearchScope.Subtree
            'Execute the directory search
            GlobalUsersCollection = objSearch.FindAll
            myalData = New ArrayList

            For Each xRes In GlobalUsersCollection
                Dim strName As String = ""
                Dim strGivenName As String = ""
                Dim strMiddleInitial As String = ""
                Dim strLastName As String = ""
                Dim strDescription As String = ""
                Dim strDN As String = ""
                Dim strOUPartitionName As String = ""

                ' These three are created again for every user and are never shared between
                ' iterations.
                Dim x_DirectoryEntry_PrimaryGroup As DirectoryEntry
                Dim x_DirectorySearch_PrimaryGroup As DirectorySearcher
                Dim x_SearchResult_PrimaryGroup As SearchResult

                If xRes.Properties.Contains("name") Then
                    strName = xRes.Properties("name")(0)
                End If
                If xRes.Properties.Contains("givenname") Then
                    strGivenName = xRes.Properties("givenname")(0)
                End If
                If xRes.Properties.Contains("initials") Then
                    strMiddleInitial = xRes.Properties("initials")(0)
                End If
                If xRes.Properties.Contains("sn") Then
                    strLastName = xRes.Properties("sn")(0)
                End If
                If xRes.Properties.Contains("description") Then
                    strDescription = xRes.Properties("description")(0)
                End If
                If xRes.Properties.Contains("distinguishedname") Then
                    strDN = xRes.Properties("distinguishedname")(0)
                    strOUPartitionName = GetRootOU(strDN)
                End If

                ' A second search from the domain root finds the object by its distinguished name,
                ' one query per user, so an object elsewhere that shares the name is not returned.
                x_DirectoryEntry_PrimaryGroup = New DirectoryEntry("")
                x_DirectorySearch_PrimaryGroup = New DirectorySearcher(x_DirectoryEntry_PrimaryGroup)
                ' The value is escaped because parentheses or an asterisk would otherwise change
                ' the filter; "Smith (Temp)" is searched as "Smith \28Temp\29".
                x_DirectorySearch_PrimaryGroup.Filter = "(distinguishedName=" + EscapeLdapFilterValue(strDN) + ")"
                ' The result of this one-off lookup is not kept in the client cache, so memory
                ' does not grow with the number of users looked up.
                x_DirectorySearch_PrimaryGroup.CacheResults = False
                x_SearchResult_PrimaryGroup = x_DirectorySearch_PrimaryGroup.FindOne
                x_DirectoryEntry_PrimaryGroup = x_SearchResult_PrimaryGroup.GetDirectoryEntry

                Dim strUserPrimaryGroupName As String = ""
                ' GetPrimaryGroupName receives both the searcher and this user's search result.
                ' The string it returns becomes the primary group column of the row.
                strUserPrimaryGroupName = GetPrimaryGroupName(x_DirectorySearch_PrimaryGroup, x_SearchResult_PrimaryGroup)
                myalData.Add(New Report_Users_PrimaryGroup(strName, strGivenName, strMiddleInitial, strLastName, strDescription, strUserPrimaryGroupName, strOUPartitionName, strDN))

                ReportUsersPrimaryGroupWorker.ReportProgress(ProgressState, myalData.Clone())
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ReportUsersPrimaryGroupWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersPrimaryGroupWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportUsersPrimaryGroupWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersPrimaryGroupWorker.RunWorkerCompleted
        'Applying Static Filter under every column 
        For Each col In gvReports.Columns
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        'Close the wait form
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        'Enable everything
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No users found.", MsgBoxStyle.Information, "Users Login Script Report")
        End If
    End Sub
#End Region

#Region "Empty Groups Report"
    ''' <summary>
    ''' Lists groups that have no value in member. Membership through a user's primary group is not
    ''' stored in member, so a group used as a primary group can appear here while still having
    ''' members.
    ''' </summary>
    Private Sub ReportGroupsEmptyGroupsWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ReportGroupsEmptyGroupsWorker.DoWork
        Dim ProgressState As Integer = 0
        Dim GlobalGroupsCollection As SearchResultCollection
        Dim myalData As ArrayList
        Dim xRes As SearchResult
        Dim objSearch As DirectorySearcher
        Try
            'Configure the directory search to find all the empty groups
            objSearch = New DirectorySearcher
            If strLastSelectedOU <> "" Then
                objSearch.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                objSearch.SearchRoot = New DirectoryEntry("")
            End If
            objSearch.PageSize = 1000
            ' !(member=*) matches only groups whose member attribute has no value at all.
            objSearch.Filter = "(&(objectClass=group)(!(member=*)))"
            objSearch.SearchScope = SearchScope.Subtree
            'Execute the directory search
            GlobalGroupsCollection = objSearch.FindAll
            myalData = New ArrayList
            For Each xRes In GlobalGroupsCollection
                Dim strName As String = ""
                Dim strDescription As String = ""
                Dim strDN As String = ""
                Dim strOUPartitionName As String = ""

                If xRes.Properties.Contains("name") Then
                    strName = xRes.Properties("name")(0)
                End If
                If xRes.Properties.Contains("description") Then
                    strDescription = xRes.Properties("description")(0)
                End If
                If xRes.Properties.Contains("distinguishedname") Then
                    strDN = xRes.Properties("distinguishedname")(0)
                    strOUPartitionName = GetRootOU(strDN)
                End If

                ' The group row reuses Report_Users_Logon. Given name, initials, last name and the
                ' sixth field are empty strings because a group has none of them.
                myalData.Add(New Report_Users_Logon(strName, "", "", "", strDescription, "", strOUPartitionName, strDN))
                ReportGroupsEmptyGroupsWorker.ReportProgress(ProgressState, myalData.Clone())
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ReportGroupsEmptyGroupsWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportGroupsEmptyGroupsWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    ''' <summary>
    ''' Same completion steps as the user reports; no calendar is built for groups.
    ''' </summary>
    Private Sub ReportGroupsEmptyGroupsWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportGroupsEmptyGroupsWorker.RunWorkerCompleted
        'Applying Static Filter under every column 
        For Each col In gvReports.Columns
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        'Close the wait form
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        'Enable everything
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No groups found.", MsgBoxStyle.Information, "Empty Groups Report")
        End If
    End Sub
#End Region

#Region "Custom Filter Report"
    ''' <summary>
    ''' Lists the objects matching the LDAP filter typed into frmCustomFilter (strCustomFilter).
    ''' </summary>
    Private Sub ReportCustomFilterWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ReportCustomFilterWorker.DoWork
        Dim ProgressState As Integer = 0
        Dim GlobalObjectsCollection As SearchResultCollection
        Dim myalData As ArrayList
        Dim xRes As SearchResult
        Dim objSearch As DirectorySearcher
        Try
            'Configure the directory search with the custom filter
            objSearch = New DirectorySearcher
            If strLastSelectedOU <> "" Then
                objSearch.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                objSearch.SearchRoot = New DirectoryEntry("")
            End If
            objSearch.PageSize = 1000
            ' strCustomFilter is passed unchanged, so it must be a complete LDAP filter. A syntax
            ' error raises an exception inside the Try and is shown by the Catch.
            objSearch.Filter = strCustomFilter
            objSearch.SearchScope = SearchScope.Subtree
            'Execute the directory search
            GlobalObjectsCollection = objSearch.FindAll
            myalData = New ArrayList
            For Each xRes In GlobalObjectsCollection
                Dim strName As String = ""
                Dim strDisplayName As String = ""
                Dim strDescription As String = ""
                ' If whencreated or whenchanged is missing, these stay at Date's default value,
                ' and the row then holds that value.
                Dim dateCreated As Date
                Dim dateChanged As Date
                Dim strDN As String = ""
                Dim strOUPartitionName As String = ""

                ' A custom filter can match any object class, so every attribute is treated as
                ' optional, including name.
                If xRes.Properties.Contains("name") Then
                    strName = xRes.Properties("name")(0)
                End If
                If xRes.Properties.Contains("displayname") Then
                    strDisplayName = xRes.Properties("displayname")(0)
                End If
                If xRes.Properties.Contains("description") Then
                    strDescription = xRes.Properties("description")(0)
                End If
                If xRes.Properties.Contains("whencreated") Then
                    ' The directory returns these attributes as Date values, and they are stored
                    ' without any time-zone conversion.
                    dateCreated = xRes.Properties("whencreated")(0)
                End If
                If xRes.Properties.Contains("whenchanged") Then
                    dateChanged = xRes.Properties("whenchanged")(0)
                End If
                If xRes.Properties.Contains("distinguishedname") Then
                    strDN = xRes.Properties("distinguishedname")(0)
                    strOUPartitionName = GetRootOU(strDN)
                End If

                myalData.Add(New Report_Custom_Filter(strName, strDisplayName, strDescription, dateCreated, dateChanged, strOUPartitionName, strDN))
                ReportCustomFilterWorker.ReportProgress(ProgressState, myalData.Clone())
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ReportCustomFilterWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportCustomFilterWorker.ProgressChanged
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    Private Sub ReportCustomFilterWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportCustomFilterWorker.RunWorkerCompleted
        'Applying Static Filter under every column 
        For Each col In gvReports.Columns
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next
        'Close the wait form
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        'Enable everything
        NavBarControl1.Enabled = True
        gcReports.Enabled = True
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No objects found.", MsgBoxStyle.Information, "Custom Filter Report")
        End If
    End Sub
#End Region

#Region "Ribbon Commands"

    ''' <summary>
    ''' Exports the grid view to the chosen file. The FileName check skips the export when the
    ''' dialog returns OK with no name.
    ''' </summary>
    Private Sub btnExport2PDF_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnExport2PDF.ItemClick
        SaveFileDialog1.Filter = "Portable Document Format|*.pdf"
        SaveFileDialog1.Title = "Save a PDF File"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            Dim filename As String = SaveFileDialog1.FileName
            gvReports.ExportToPdf(filename)
        End If
    End Sub

    ''' <summary>
    ''' Same as the PDF export but writes HTML. SaveFileDialog1 is shared, so each command sets its
    ''' own filter and title before showing the dialog.
    ''' </summary>
    Private Sub btnExport2HTML_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnExport2HTML.ItemClick
        SaveFileDialog1.Filter = "HTML Document|*.html"
        SaveFileDialog1.Title = "Save a HTML File"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            Dim filename As String = SaveFileDialog1.FileName
            gvReports.ExportToHtml(filename)
        End If
    End Sub

    ''' <summary>
    ''' Previews whichever of the grid or the chart matches the selected tab's caption. Any other
    ''' tab, including the calendar, previews the grid.
    ''' </summary>
    Private Sub btnPrintPreview_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrintPreview.ItemClick
        Dim ps As New PrintingSystem()
        Dim link1 As New PrintableComponentLink()
        Dim strTab As String = XtraTabControl1.SelectedTabPage.Text
        ' The choice depends on the tab captions, so renaming the Chart tab would send it to the
        ' grid instead.
        Select Case strTab
            Case "Report"
                link1.Component = gcReports
            Case "Chart"
                link1.Component = ccReports
            Case Else
                link1.Component = gcReports
        End Select
        ' Adding the link to ps.Links gives it the printing system that builds the preview pages
        ' before the dialog opens.
        ps.Links.Add(link1)
        link1.ShowPreviewDialog()
    End Sub

    Private Sub mnuExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuExit.ItemClick
        Me.Close()
    End Sub

    Private Sub mnuAbout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuAbout.ItemClick
        ' frmAbout is VB's default form instance, shown modally with this form as its owner.
        frmAbout.ShowDialog(Me)
    End Sub
#End Region
End Class
