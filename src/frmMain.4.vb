' Builds Active Directory user reports on background workers and shows them in the shared grid
' gcReports and its view gvReports. Each DoWork handler searches for person user objects, either
' under the path in strLastSelectedOU or from the root entry, and keeps the entries that pass its
' filter. It sends a growing snapshot list to its ProgressChanged handler, which rebinds the grid
' on the UI thread and sets a row count on the Name column. The matching RunWorkerCompleted
' handler sets every column's auto-filter to Contains, closes the splash form and turns the
' navigation bar and grid back on. It reads an empty column set as the sign that no rows were ever
' reported.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.DirectoryServices
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on the three password-last-set handlers
    ''' below attach to this worker.
    ''' </summary>
    Private WithEvents ReportUsersPasswordLastSetWorker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Runs on the UI thread once the locked-users worker has finished, and finishes the report the
    ''' same way the other completed handlers here do.
    ''' </summary>
    Private Sub ReportUsersLockedWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersLockedWorker.RunWorkerCompleted
        'turn on filters for each column
        Dim column
        ' column is untyped, so OptionsFilter is resolved by late binding at run time. That needs
        ' Option Strict Off.
        For Each column In gvReports.Columns
            column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        ' This closes the splash form currently shown by SplashScreenManager, whichever report
        ' opened it.
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()

        ' RunWorkerCompleted is raised after DoWork returns whether or not it failed. Because
        ' DoWork catches its own exceptions, these controls are always turned back on.
        NavBarControl1.Enabled = True
        gcReports.Enabled = True

        'if no users found then tell user
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No locked users found.", MsgBoxStyle.Information, "Locked Users Report")
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and collects each person user's name fields, description, scriptpath
    ''' and distinguished name into Report_Users_Logon rows.
    ''' </summary>
    Private Sub ReportUsersLoginScriptWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportUsersLoginScriptWorker.DoWork
        ' cnt is never changed, so every progress report carries 0 percent. A copy of the growing
        ' list in UserState is what the UI actually uses.
        Dim cnt As Integer = 0
        ' Everything, including binding and the search, sits inside the Try. A directory error
        ' therefore ends the loop, and rows already reported stay in the grid.
        Try
            Dim allUsersSearcher As New DirectorySearcher

            'if level is "" the search entire directory
            If strLastSelectedOU <> "" Then
                ' strLastSelectedOU is used as the ADsPath of the search root, so the search
                ' covers only that container and, through Subtree scope, everything beneath it.
                allUsersSearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                allUsersSearcher.SearchRoot = New DirectoryEntry("")
            End If

            ' A nonzero page size turns on paged search, so results beyond the server's per-query
            ' size limit are still returned, 1000 per page.
            allUsersSearcher.PageSize = 1000
            ' objectcategory=person is added to objectclass=user because computer objects also
            ' carry the user class. Without it, computer accounts would appear in the report.
            allUsersSearcher.Filter = "(&(objectclass=user)(objectcategory=person))"
            ' Subtree scope searches the root object and every level below it, not just its direct
            ' children.
            allUsersSearcher.SearchScope = SearchScope.Subtree

            Dim allUsersSearchResults As SearchResultCollection

            'perform search
            allUsersSearchResults = allUsersSearcher.FindAll()

            Dim allUsersSearchResult As SearchResult
            ' The list is created and changed only on this worker thread. The UI only ever sees
            ' the clones passed through ReportProgress.
            Dim reports As New ArrayList

            For Each allUsersSearchResult In allUsersSearchResults
                ' Each field starts as an empty string, so an absent attribute shows as a blank
                ' cell in the grid.
                Dim name As String = ""
                Dim firstName As String = ""
                Dim mi As String = ""
                Dim lastname As String = ""
                Dim description As String = ""
                Dim loginscript As String = ""
                Dim userLevel As String = ""

                Dim dn As String = ""

                ' Only the first value of each attribute is used. The Contains check keeps an
                ' absent attribute from being indexed.
                If allUsersSearchResult.Properties.Contains("name") Then
                    ' The directory value comes back as Object and is converted to String
                    ' implicitly.
                    name = allUsersSearchResult.Properties("name")(0)
                End If

                If allUsersSearchResult.Properties.Contains("givenname") Then
                    firstName = allUsersSearchResult.Properties("givenname")(0)
                End If

                If allUsersSearchResult.Properties.Contains("initials") Then
                    mi = allUsersSearchResult.Properties("initials")(0)
                End If

                If allUsersSearchResult.Properties.Contains("sn") Then
                    lastname = allUsersSearchResult.Properties("sn")(0)
                End If

                If allUsersSearchResult.Properties.Contains("description") Then
                    description = allUsersSearchResult.Properties("description")(0)
                End If

                If allUsersSearchResult.Properties.Contains("scriptpath") Then
                    loginscript = allUsersSearchResult.Properties("scriptpath")(0)
                End If

                If allUsersSearchResult.Properties.Contains("distinguishedname") Then
                    dn = allUsersSearchResult.Properties("distinguishedname")(0)
                    ' userLevel is whatever GetRootOU derives from the DN. It stays empty when the
                    ' entry has no distinguishedname.
                    userLevel = GetRootOU(dn)
                End If

                ' A copy of the list is passed on every report, so each progress event rebinds
                ' the full set found so far while the worker adds only to its own list.
                reports.Add(New Report_Users_Logon(name, firstName, mi, lastname, description, loginscript, userLevel, dn))
                ' There is one progress event per user, and each clones the whole list so far. For
                ' example, 1000 users give 1000 grid rebinds and 1+2+…+1000 = 500,500 element
                ' copies.
                ReportUsersLoginScriptWorker.ReportProgress(cnt, reports.Clone())
            Next allUsersSearchResult

            'done searching all users
        Catch ex As Exception
            ' MsgBox is called from the worker thread. After it is dismissed, DoWork returns and
            ' RunWorkerCompleted still runs.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the UI thread, so the grid can be touched here directly.
    ''' </summary>
    Private Sub ReportUsersLoginScriptWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersLoginScriptWorker.ProgressChanged
        'show users
        gcReports.DataSource = e.UserState
        ' The grid rereads the newly assigned snapshot list so the new row appears at once.
        gcReports.RefreshDataSource()

        'count
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    ''' <summary>
    ''' Same completion steps as the locked-users handler; only the empty-result message differs.
    ''' </summary>
    Private Sub ReportUsersLoginScriptWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersLoginScriptWorker.RunWorkerCompleted
        'turn on filters for each column
        Dim column
        For Each column In gvReports.Columns
            column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()

        NavBarControl1.Enabled = True
        gcReports.Enabled = True

        'if no users found then tell user
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No users found.", MsgBoxStyle.Information, "Users Login Script Report")
        End If
    End Sub

    ''' <summary>
    ''' Same search as the login-script worker. Per user it also reads the password-set time, the
    ''' last bad-password time and the bad-password count into Report_Users_PasswordLastSet rows.
    ''' </summary>
    Private Sub ReportUsersPasswordLastSetWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportUsersPasswordLastSetWorker.DoWork
        Dim cnt As Integer = 0
        Try
            Dim allUsersSearcher As New DirectorySearcher

            'if level is "" the search entire directory
            If strLastSelectedOU <> "" Then
                allUsersSearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                allUsersSearcher.SearchRoot = New DirectoryEntry("")
            End If

            allUsersSearcher.PageSize = 1000
            allUsersSearcher.Filter = "(&(objectclass=user)(objectcategory=person))"
            allUsersSearcher.SearchScope = SearchScope.Subtree

            Dim allUsersSearchResults As SearchResultCollection

            'perform search
            allUsersSearchResults = allUsersSearcher.FindAll()

            Dim allUsersSearchResult As SearchResult
            Dim reports As New ArrayList

            For Each allUsersSearchResult In allUsersSearchResults
                Dim name As String = ""
                Dim firstName As String = ""
                Dim mi As String = ""
                Dim lastname As String = ""
                Dim description As String = ""
                Dim passwordLastSet As String = ""
                ' Stays 0 unless a password-set time is found and parsed below.
                Dim daysSinceLastSet As Integer = 0
                Dim userLevel As String = ""

                ' The bad-password fields default to the minimum date and 0 when the attributes
                ' are absent.
                Dim badPasswordTime As DateTime = DateTime.MinValue
                Dim badPasswordcount As Integer = 0
                Dim dn As String = ""

                If allUsersSearchResult.Properties.Contains("name") Then
                    name = allUsersSearchResult.Properties("name")(0)
                End If

                If allUsersSearchResult.Properties.Contains("givenname") Then
                    firstName = allUsersSearchResult.Properties("givenname")(0)
                End If

                If allUsersSearchResult.Properties.Contains("initials") Then
                    mi = allUsersSearchResult.Properties("initials")(0)
                End If

                If allUsersSearchResult.Properties.Contains("sn") Then
                    lastname = allUsersSearchResult.Properties("sn")(0)
                End If

                If allUsersSearchResult.Properties.Contains("description") Then
                    description = allUsersSearchResult.Properties("description")(0)
                End If

                If allUsersSearchResult.Properties.Contains("pwdLastSet") Then
                    ' pwdLastSet is a Windows FILETIME count of 100-nanosecond ticks. FromFileTime
                    ' turns it into local time, and the Date is then stored as text formatted by
                    ' the current culture. A stored value of 0 still converts to a date, not an
                    ' empty string, so that user gets a very large day count.
                    passwordLastSet = DateTime.FromFileTime(allUsersSearchResult.Properties("pwdLastSet")(0))
                End If

                'determine days since; without a readable last-set time the age stays 0
                If passwordLastSet <> "" Then
                    ' CDate parses the text back in the same culture it was written in, so the
                    ' round trip keeps whole seconds. Subtracting from Now gives the elapsed time.
                    Dim tss As TimeSpan = Now.Subtract(CDate(passwordLastSet))

                    ' Days counts whole days and drops the rest. A password set 10 days and 5
                    ' hours ago gives 10.
                    daysSinceLastSet = tss.Days
                End If

                If allUsersSearchResult.Properties.Contains("badpasswordtime") Then
                    ' badPasswordTime keeps DateTime's minimum value when the attribute is absent.
                    badPasswordTime = DateTime.FromFileTime(allUsersSearchResult.Properties("badpasswordtime")(0))
                End If

                If allUsersSearchResult.Properties.Contains("badPwdCount") Then
                    ' The stored count is converted to Integer implicitly.
                    badPasswordcount = allUsersSearchResult.Properties("badPwdCount")(0)
                End If

                If allUsersSearchResult.Properties.Contains("distinguishedname") Then
                    dn = allUsersSearchResult.Properties("distinguishedname")(0)
                    userLevel = GetRootOU(dn)
                End If

                ' The argument order must match the Report_Users_PasswordLastSet constructor. Name
                ' is passed first, and the grid's count summary depends on it.
                reports.Add(New Report_Users_PasswordLastSet(name, firstName, mi, lastname, description, passwordLastSet, daysSinceLastSet, badPasswordTime, badPasswordcount, userLevel, dn))
                ' As with the login-script worker, cnt stays 0, and the cloned list is what
                ' ProgressChanged binds.
                ReportUsersPasswordLastSetWorker.ReportProgress(cnt, reports.Clone())
            Next allUsersSearchResult

            'done searching all users
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the grid to the latest snapshot and counts rows on the Name column, the same way as
    ''' the login-script progress handler.
    ''' </summary>
    Private Sub ReportUsersPasswordLastSetWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersPasswordLastSetWorker.ProgressChanged
        'show users
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        'count
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    ''' <summary>
    ''' Ends the password-last-set report. The Name column count from the last progress event stays
    ''' in place.
    ''' </summary>
    Private Sub ReportUsersPasswordLastSetWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersPasswordLastSetWorker.RunWorkerCompleted
        'turn on filters for each column
        Dim column
        For Each column In gvReports.Columns
            column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()

        NavBarControl1.Enabled = True
        gcReports.Enabled = True

        'if no users found then tell user
        If gvReports.Columns.Count <= 0 Then
            MsgBox("No users found.", MsgBoxStyle.Information, "Password Last Set Report")
        End If
    End Sub

    ''' <summary>
    ''' Runs the same user search but keeps only entries whose userAccountControl value
    ''' IsAccountActive reports as not active, giving Report_Users rows.
    ''' </summary>
    Private Sub ReportUsersDisabledWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportUsersDisabledWorker.DoWork
        Dim cnt As Integer = 0
        Try
            Dim allUsersSearcher As New DirectorySearcher

            'if level is "" the search entire directory
            If strLastSelectedOU <> "" Then
                allUsersSearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                allUsersSearcher.SearchRoot = New DirectoryEntry("")
            End If

            allUsersSearcher.PageSize = 1000
            allUsersSearcher.Filter = "(&(objectclass=user)(objectcategory=person))"
            allUsersSearcher.SearchScope = SearchScope.Subtree

            Dim allUsersSearchResults As SearchResultCollection

            'perform search
            allUsersSearchResults = allUsersSearcher.FindAll()

            Dim allUsersSearchResult As SearchResult
            Dim reports As New ArrayList

            For Each allUsersSearchResult In allUsersSearchResults
                ' Unlike the other attributes, userAccountControl is read without a Contains
                ' check. An entry without it raises an exception, which the Catch shows as a
                ' message, and the rest of the search is skipped.
                Dim accountactive As Boolean = IsAccountActive(allUsersSearchResult.Properties("userAccountControl")(0))

                'if account is disabled then include
                If accountactive = False Then
                    Dim name As String = ""
                    Dim firstName As String = ""
                    Dim mi As String = ""
                    Dim lastname As String = ""
                    Dim description As String = ""
                    Dim userLevel As String = ""
                    Dim dn As String = ""

                    If allUsersSearchResult.Properties.Contains("name") Then
                        name = allUsersSearchResult.Properties("name")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("givenname") Then
                        firstName = allUsersSearchResult.Properties("givenname")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("initials") Then
                        mi = allUsersSearchResult.Properties("initials")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("sn") Then
                        lastname = allUsersSearchResult.Properties("sn")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("description") Then
                        description = allUsersSearchResult.Properties("description")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("distinguishedname") Then
                        dn = allUsersSearchResult.Properties("distinguishedname")(0)
                        userLevel = GetRootOU(dn)
                    End If

                    ' Disabled, password-not-required and no-expiration users share the
                    ' Report_Users row shape, so the same grid columns appear for all three
                    ' reports.
                    reports.Add(New Report_Users(name, firstName, mi, lastname, description, userLevel, dn))
                    ' The snapshot holds only the matches so far, so the grid count is the number
                    ' of disabled users, not users scanned.
                    ReportUsersDisabledWorker.ReportProgress(cnt, reports.Clone())
                End If

            Next allUsersSearchResult

            'done searching all users
        Catch ex As Exception
            ' Entries already reported stay in the grid, and the message text is the only sign the
            ' list is incomplete.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same binding and count steps as the other progress handlers; the rows here are only disabled
    ''' accounts.
    ''' </summary>
    Private Sub ReportUsersDisabledWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersDisabledWorker.ProgressChanged
        'show users
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        'count
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    ''' <summary>
    ''' Finishes the disabled-users report. The message below appears only when no disabled account
    ''' was found.
    ''' </summary>
    Private Sub ReportUsersDisabledWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersDisabledWorker.RunWorkerCompleted
        'turn on filters for each column
        Dim column
        For Each column In gvReports.Columns
            column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()

        NavBarControl1.Enabled = True
        gcReports.Enabled = True

        'if no users found then tell user
        If gvReports.Columns.Count <= 0 Then
            ' Reached when no entry under the chosen root passed the disabled test, since no
            ' progress event ever bound the grid.
            MsgBox("No disabled users found.", MsgBoxStyle.Information, "Disabled Users Report")
        End If
    End Sub

    ''' <summary>
    ''' Keeps users for whom IsPasswordNotRequired returns True when given the first
    ''' userAccountControl value.
    ''' </summary>
    Private Sub ReportUsersPasswordNotRequiredWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportUsersPasswordNotRequiredWorker.DoWork
        Dim cnt As Integer = 0
        Try
            Dim allUsersSearcher As New DirectorySearcher

            'if level is "" the search entire directory
            If strLastSelectedOU <> "" Then
                allUsersSearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                allUsersSearcher.SearchRoot = New DirectoryEntry("")
            End If

            allUsersSearcher.PageSize = 1000
            allUsersSearcher.Filter = "(&(objectclass=user)(objectcategory=person))"
            allUsersSearcher.SearchScope = SearchScope.Subtree

            Dim allUsersSearchResults As SearchResultCollection

            'perform search
            allUsersSearchResults = allUsersSearcher.FindAll()

            Dim allUsersSearchResult As SearchResult
            Dim reports As New ArrayList

            For Each allUsersSearchResult In allUsersSearchResults
                ' Same unchecked userAccountControl read as in the disabled-users worker, with the
                ' same effect when the attribute is missing.
                Dim passwordnotrequired As Boolean = IsPasswordNotRequired(allUsersSearchResult.Properties("userAccountControl")(0))

                'if PasswordNotRequired=True then get user info
                If passwordnotrequired = True Then
                    Dim name As String = ""
                    Dim firstName As String = ""
                    Dim mi As String = ""
                    Dim lastname As String = ""
                    Dim description As String = ""
                    Dim userLevel As String = ""
                    Dim dn As String = ""

                    If allUsersSearchResult.Properties.Contains("name") Then
                        name = allUsersSearchResult.Properties("name")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("givenname") Then
                        firstName = allUsersSearchResult.Properties("givenname")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("initials") Then
                        mi = allUsersSearchResult.Properties("initials")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("sn") Then
                        lastname = allUsersSearchResult.Properties("sn")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("description") Then
                        description = allUsersSearchResult.Properties("description")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("distinguishedname") Then
                        dn = allUsersSearchResult.Properties("distinguishedname")(0)
                        userLevel = GetRootOU(dn)
                    End If

                    reports.Add(New Report_Users(name, firstName, mi, lastname, description, userLevel, dn))
                    ' The list grows only on matches, so a search of 5000 users with 3 matches
                    ' gives just 3 progress events.
                    ReportUsersPasswordNotRequiredWorker.ReportProgress(cnt, reports.Clone())
                End If

            Next allUsersSearchResult

            'done searching all users
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Binds each snapshot of password-not-required users and sets the row count on Name.
    ''' </summary>
    Private Sub ReportUsersPasswordNotRequiredWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersPasswordNotRequiredWorker.ProgressChanged
        'show users
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        'count
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

    ''' <summary>
    ''' Closes out the password-not-required report with the usual filter, splash and enable steps.
    ''' </summary>
    Private Sub ReportUsersPasswordNotRequiredWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ReportUsersPasswordNotRequiredWorker.RunWorkerCompleted
        'turn on filters for each column
        Dim column
        For Each column In gvReports.Columns
            column.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Next

        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()

        NavBarControl1.Enabled = True
        gcReports.Enabled = True

        'if no users found then tell user
        If gvReports.Columns.Count <= 0 Then
            ' Shown only if no user passed the IsPasswordNotRequired test.
            MsgBox("No users found with the Password Not Required attribute set", MsgBoxStyle.Information, "Password Not Required Report")
        End If
    End Sub

    ''' <summary>
    ''' Keeps users for whom IsNoPasswordExpiration returns True when given the first
    ''' userAccountControl value, and builds Report_Users rows for them.
    ''' </summary>
    Private Sub ReportUsersNoPasswordExpirationWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReportUsersNoPasswordExpirationWorker.DoWork
        Dim cnt As Integer = 0
        Try
            Dim allUsersSearcher As New DirectorySearcher

            'if level is "" the search entire directory
            If strLastSelectedOU <> "" Then
                allUsersSearcher.SearchRoot = New DirectoryEntry(strLastSelectedOU)
            Else
                allUsersSearcher.SearchRoot = New DirectoryEntry("")
            End If

            allUsersSearcher.PageSize = 1000
            allUsersSearcher.Filter = "(&(objectclass=user)(objectcategory=person))"
            allUsersSearcher.SearchScope = SearchScope.Subtree

            Dim allUsersSearchResults As SearchResultCollection

            'perform search
            allUsersSearchResults = allUsersSearcher.FindAll()

            Dim allUsersSearchResult As SearchResult
            Dim reports As New ArrayList

            For Each allUsersSearchResult In allUsersSearchResults
                ' userAccountControl is read here without a Contains check, as in the other
                ' flag-based workers.
                Dim noPasswordExpiration As Boolean = IsNoPasswordExpiration(allUsersSearchResult.Properties("userAccountControl")(0))

                'if PasswordExpires=False then get user info
                If noPasswordExpiration = True Then
                    Dim name As String = ""
                    Dim firstName As String = ""
                    Dim mi As String = ""
                    Dim lastname As String = ""
                    Dim description As String = ""
                    Dim userLevel As String = ""
                    Dim dn As String = ""

                    If allUsersSearchResult.Properties.Contains("name") Then
                        name = allUsersSearchResult.Properties("name")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("givenname") Then
                        firstName = allUsersSearchResult.Properties("givenname")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("initials") Then
                        mi = allUsersSearchResult.Properties("initials")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("sn") Then
                        lastname = allUsersSearchResult.Properties("sn")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("description") Then
                        description = allUsersSearchResult.Properties("description")(0)
                    End If

                    If allUsersSearchResult.Properties.Contains("distinguishedname") Then
                        dn = allUsersSearchResult.Properties("distinguishedname")(0)
                        userLevel = GetRootOU(dn)
                    End If

                    reports.Add(New Report_Users(name, firstName, mi, lastname, description, userLevel, dn))
                    ' A progress event is sent only for matching users. Its cloned list is what
                    ' the progress handler below binds.
                    ReportUsersNoPasswordExpirationWorker.ReportProgress(cnt, reports.Clone())
                End If
            Next allUsersSearchResult

            'done searching all users
        Catch ex As Exception
            ' Any failure, including a missing userAccountControl, ends the search here with a
            ' message box raised on the worker thread.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the no-expiration snapshot in the shared grid and keeps the count summary on the Name
    ''' column.
    ''' </summary>
    Private Sub ReportUsersNoPasswordExpirationWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ReportUsersNoPasswordExpirationWorker.ProgressChanged
        'show users
        gcReports.DataSource = e.UserState
        gcReports.RefreshDataSource()

        'count
        gvReports.Columns("Name").SummaryItem.FieldName = "Name"
        gvReports.Columns("Name").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

End Class
