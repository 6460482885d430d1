' Drives the main window of a directory reporting tool: an explorer tree of organizational units,
' a set of report links, a scheduler view and a few toolbar commands. Report links reset the
' chart, calendar and grid and then start a new BackgroundWorker held in a form field. The
' explorer tree starts with the domain root and its first level of OUs. Double-clicking a leaf
' node fetches its children on demand, and each node's Tag carries the ADsPath used as the next
' search root. strLastSelectedOU and strSelectedObj carry the focused OU path and the selected
' appointment subject between handlers. A nested ping helper sends one echo and reports the reply
' to a delegate, keyed by the caller's index.
Imports DevExpress.XtraBars, System.IO, DevExpress.XtraEditors, DevExpress.XtraGrid, System.Collections.ObjectModel
Imports System.ComponentModel, System.DateTime, System.Globalization, System.Security.Principal, System.Windows.Forms
Imports System.Threading, DevExpress.XtraCharts, System.Collections, System.Collections.Generic
Imports DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList, DevExpress.XtraTreeList.Nodes
Imports System.Net, System, System.Net.NetworkInformation, System.Text, System.DirectoryServices
Imports DevExpress.XtraSplashScreen, DevExpress.XtraScheduler
Imports System.Threading.Thread
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each report link below follows the same sequence. It hides the chart and calendar tabs,
    ''' disables the navigation bar and grid so no second report can start mid-run, clears the grid,
    ''' shows the wait form and starts the worker. Nothing in these handlers re-enables the controls
    ''' or closes the wait form.
    ''' </summary>
    Private Sub navitmUserO_LockedAccounts_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_LockedAccounts.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        ' The columns are dropped so the next report's result brings its own column set instead of
        ' keeping the previous report's.
        gvReports.Columns.Clear()

        ' The wait form is shown before RunWorkerAsync so it is already visible when background
        ' work begins.
        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ' A new worker replaces whatever the field held on every click, so each run uses its own
        ' instance with progress and cancellation enabled.
        ReportUsersLockedWorker = New BackgroundWorker
        ReportUsersLockedWorker.WorkerReportsProgress = True
        ReportUsersLockedWorker.WorkerSupportsCancellation = True
        ReportUsersLockedWorker.RunWorkerAsync()
    End Sub


    ''' <summary>
    ''' Builds the explorer column, seeds the tree with the domain root and its direct OUs,
    ''' configures the scheduler views and then blocks on the license check.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' BeginUpdate and EndUpdate batch the column changes into a single layout pass.
        TreeList_Explorer.BeginUpdate()
        TreeList_Explorer.Columns.Add()
        TreeList_Explorer.Columns(0).Caption = "Domain Explorer"
        TreeList_Explorer.Columns(0).VisibleIndex = 0

        TreeList_Explorer.EndUpdate()

        Try
            TreeList_Explorer.BeginUnboundLoad()
            Dim parentNodePar As TreeListNode = Nothing

            ' Passing Nothing as the parent makes this a top-level node, and no Tag is given, so
            ' the root carries no path.
            Dim parentNode As TreeListNode = TreeList_Explorer.AppendNode(New Object() {UCase(ipproperties.DomainName)}, parentNodePar)
            parentNode.StateImageIndex = 7
            ' The root node is also kept in myOUNode for use beyond this handler.
            myOUNode = parentNode
            With myOUNode
                ' Create an initial level search 
                Dim researcher As New DirectorySearcher
                ' An empty path binds to the current domain's default naming context, so the
                ' search starts at the domain root.
                researcher.SearchRoot = New DirectoryEntry("")
                ' Setting a page size makes the search paged, so all OUs are returned even past
                ' the server's per-query limit.
                researcher.PageSize = 1000
                researcher.Filter = "(&(objectclass=organizationalUnit))"
                ' OneLevel returns only OUs directly under the root; deeper levels appear only
                ' when a node is double-clicked.
                researcher.SearchScope = SearchScope.OneLevel

                'Instantiate a new SearchResultCollection object and
                'get the children of the root.
                Dim SearchResults As SearchResultCollection = researcher.FindAll()
                Dim SearchResult As SearchResult


                For Each SearchResult In SearchResults
                    ' Results lacking a name attribute are skipped instead of adding a blank node.
                    If SearchResult.Properties.Contains("name") Then
                        ' The node shows the first name value and stores the result's ADsPath as
                        ' its Tag, which later searches and the selection caption read.
                        Dim iNode As TreeListNode = TreeList_Explorer.AppendNode(New Object() {SearchResult.Properties("name")(0)}, parentNode, SearchResult.Path)
                        iNode.StateImageIndex = 6
                    End If
                Next

                ' The root is expanded so the first level of OUs is visible without a click.
                parentNode.Expanded = True
                TreeList_Explorer.EndUnboundLoad()
            End With


        Catch ex As Exception
            ' A failed directory query only shows the message and ends the unbound load. The
            ' scheduler setup below still runs because it sits outside the Try.
            TreeList_Explorer.EndUnboundLoad()
            MsgBox(ex.Message)

        End Try

        ' Start and end times are hidden in the day, week and month views, so appointments show
        ' only their text.
        SchedulerControl1.DayView.AppointmentDisplayOptions.StartTimeVisibility = AppointmentTimeVisibility.Never
        SchedulerControl1.DayView.AppointmentDisplayOptions.EndTimeVisibility = AppointmentTimeVisibility.Never
        SchedulerControl1.WeekView.AppointmentDisplayOptions.StartTimeVisibility = AppointmentTimeVisibility.Never
        SchedulerControl1.WeekView.AppointmentDisplayOptions.EndTimeVisibility = AppointmentTimeVisibility.Never
        SchedulerControl1.MonthView.AppointmentDisplayOptions.StartTimeVisibility = AppointmentTimeVisibility.Never
        SchedulerControl1.MonthView.AppointmentDisplayOptions.EndTimeVisibility = AppointmentTimeVisibility.Never

        ' Runs last, so the tree and scheduler are already set up when the license dialog may
        ' appear.
        CheckLicense()

    End Sub
    ''' <summary>
    ''' Shows the license dialog modally, owned by this form, every time validation fails, and
    ''' rechecks after each close; the method returns only once validation succeeds.
    ''' </summary>
    Public Sub CheckLicense()
        Dim validator As New QLM.LicenseValidator()
        Do While validator.ValidateLicenseAtStartup("", False, "My Error Message") = False
            frmLicense.ShowDialog(Me)
        Loop
    End Sub
    ''' <summary>
    ''' Recursively adds every OU below a node by enumerating the directory children at the node's
    ''' Tag path. Children of any other schema class are skipped, so OUs nested under non-OU
    ''' containers are not reached. Any exception ends filling silently and keeps the nodes already
    ''' added.
    ''' </summary>
    Public Sub FillADTreeNode(ByRef ParentTreeNode As TreeListNode)
        Try


            'get the AD container/OU for the ParentTreeNode
            Dim FoundPath As New DirectoryEntry(ParentTreeNode.Tag.ToString)

            'Look at the children of the FoundPath OU

            For Each OUPath As DirectoryEntry In FoundPath.Children
                'If the OU or the child object is an OU object
                'then It's name is added to the tree node collection of the ParentTreeNode
                Select Case OUPath.SchemaClassName
                    Case "organizationalUnit"
                        ' The child's ADsPath becomes the new node's Tag, which the recursive call
                        ' binds to on its next pass.
                        Dim iNode As TreeListNode = TreeList_Explorer.AppendNode(New Object() {OUPath.Properties("name")(0)}, ParentTreeNode, OUPath.Path)
                        iNode.StateImageIndex = 6
                        'recurse back into this function 
                        FillADTreeNode(iNode) 'without this you only get one deep of OU's
                End Select
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub navitmUserO_DisabledAccounts_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_DisabledAccounts.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersDisabledWorker = New BackgroundWorker
        ReportUsersDisabledWorker.WorkerReportsProgress = True
        ReportUsersDisabledWorker.WorkerSupportsCancellation = True
        ReportUsersDisabledWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Saves the current report grid as an .xls file at a path the user chooses; cancelling the
    ''' dialog writes nothing.
    ''' </summary>
    Private Sub btnExport2Excel_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExport2Excel.ItemClick

        SaveFileDialog1.Filter = "Excel Document|*.xls"
        SaveFileDialog1.Title = "Save a XLS File"

        ' If the file name is not an empty string open it for saving.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then


            Dim strResultsFileName As String = SaveFileDialog1.FileName
            ' Exports whatever report the grid currently holds, so running it before any report
            ' finishes gives an empty or partial sheet.
            gvReports.ExportToXls(strResultsFileName)
        End If

    End Sub

    Private Sub navitmUserO_PasswordNotRequired_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_PasswordNotRequired.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersPasswordNotRequiredWorker = New BackgroundWorker
        ReportUsersPasswordNotRequiredWorker.WorkerReportsProgress = True
        ReportUsersPasswordNotRequiredWorker.WorkerSupportsCancellation = True
        ReportUsersPasswordNotRequiredWorker.RunWorkerAsync()
    End Sub

    Private Sub navitmUserO_NoPasswordExpiration_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_NoPasswordExpiration.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersNoPasswordExpirationWorker = New BackgroundWorker
        ReportUsersNoPasswordExpirationWorker.WorkerReportsProgress = True
        ReportUsersNoPasswordExpirationWorker.WorkerSupportsCancellation = True
        ReportUsersNoPasswordExpirationWorker.RunWorkerAsync()
    End Sub

    Private Sub navitmComputerO_DisabledAccounts_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmComputerO_DisabledAccounts.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()


        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportComputersDisabledWorker = New BackgroundWorker
        ReportComputersDisabledWorker.WorkerReportsProgress = True
        ReportComputersDisabledWorker.WorkerSupportsCancellation = True
        ReportComputersDisabledWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The operating system report runs on ReportComputersOUWorker.
    ''' </summary>
    Private Sub navitmComputerO_OperatingSystem_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmComputerO_OperatingSystem.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()
        ' OSDictionary is emptied first so entries from an earlier run do not mix with this one.
        OSDictionary.Clear()


        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportComputersOUWorker = New BackgroundWorker
        ReportComputersOUWorker.WorkerReportsProgress = True
        ReportComputersOUWorker.WorkerSupportsCancellation = True
        ReportComputersOUWorker.RunWorkerAsync()
    End Sub

    Private Sub navitmUserO_LogonScript_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_LogonScript.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersLoginScriptWorker = New BackgroundWorker
        ReportUsersLoginScriptWorker.WorkerReportsProgress = True
        ReportUsersLoginScriptWorker.WorkerSupportsCancellation = True
        ReportUsersLoginScriptWorker.RunWorkerAsync()
    End Sub

    Private Sub navitmUserO_PasswordLastSet_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_PasswordLastSet.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersPasswordLastSetWorker = New BackgroundWorker
        ReportUsersPasswordLastSetWorker.WorkerReportsProgress = True
        ReportUsersPasswordLastSetWorker.WorkerSupportsCancellation = True
        ReportUsersPasswordLastSetWorker.RunWorkerAsync()
    End Sub

    Private Sub TreeList_Explorer_SelectionChanged(sender As Object, e As EventArgs) Handles TreeList_Explorer.SelectionChanged

    End Sub

    Private Sub TreeList_Explorer_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeList_Explorer.FocusedNodeChanged
        ' The root node has no Tag, so focusing it stores Nothing and the caption shows no path.
        strLastSelectedOU = e.Node.Tag
        lblSelection.Caption = strLastSelectedOU
    End Sub

    Private Sub navitmUserO_PasswordExpirationTime_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_PasswordExpirationTime.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()
        ' Emptied before the run so results from a previous run are not carried into this one.
        PwdExpirationDictionary.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersPasswordExpirationTimeWorker = New BackgroundWorker
        ReportUsersPasswordExpirationTimeWorker.WorkerReportsProgress = True
        ReportUsersPasswordExpirationTimeWorker.WorkerSupportsCancellation = True
        ReportUsersPasswordExpirationTimeWorker.RunWorkerAsync()
    End Sub

    Private Sub SchedulerControl1_AppointmentViewInfoCustomizing(sender As Object, e As AppointmentViewInfoCustomizingEventArgs) Handles SchedulerControl1.AppointmentViewInfoCustomizing
        ' Any appointment whose start lies before the current local time is drawn in red; others
        ' keep the default color.
        If e.ViewInfo.Appointment.Start < DateTime.Now Then
            e.ViewInfo.Appearance.ForeColor = Color.Red

        End If
    End Sub

    Private Sub SchedulerControl1_Click(sender As Object, e As EventArgs) Handles SchedulerControl1.Click

    End Sub

    Private Sub navitmUserO_LastLogonTime_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_LastLogonTime.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersLastLogonWorker = New BackgroundWorker
        ReportUsersLastLogonWorker.WorkerReportsProgress = True
        ReportUsersLastLogonWorker.WorkerSupportsCancellation = True
        ReportUsersLastLogonWorker.RunWorkerAsync()
    End Sub


#Region "PingClass"
    ''' <summary>
    ''' Fields are set by the caller before ping runs, and the result goes back through pingDelegate
    ''' together with index, so the caller can match each reply to its own entry.
    ''' </summary>
    Private Class classPing
        Public host As String
        Public index As Integer
        Public timeout As Integer
        Public size As Integer
        Public pingDelegate As pingClassDelegate

        ''' <summary>
        ''' The callback parameter is not read; its single Object argument gives the method the
        ''' shape of a thread-pool work item.
        ''' </summary>
        Public Sub ping(callback As Object)
            Dim myPing As New Ping
            Dim reply As PingReply = Nothing

            Dim data As String = ""
            Dim buffer As Byte()

            ' Builds a payload of size letters, for example size 32 gives 32 'a' characters; size
            ' 0 or less gives an empty payload.
            For x As Integer = 1 To size
                data = data & "a"
            Next

            ' ASCII encodes one byte per character, so the buffer length equals size.
            buffer = System.Text.Encoding.ASCII.GetBytes(data)  'convert data to byte

            Try
                ' The timeout is passed in milliseconds, as Ping.Send expects.
                reply = myPing.Send(host, timeout, buffer)                  'send ping
                pingDelegate.Invoke(index, reply)           'call back
            Catch ex As Exception

                ' If Send throws, reply is still Nothing, so the delegate must accept a Nothing
                ' result as a failed ping.
                pingDelegate.Invoke(index, reply)           'call back

            End Try
            ' The Ping is disposed only after the callback has returned.
            myPing.Dispose()


        End Sub
    End Class
#End Region
    ''' <summary>
    ''' Carries the caller's index with the reply so results arriving from several pings can be
    ''' placed in the right row.
    ''' </summary>
    Public Delegate Sub pingClassDelegate(ByVal index As Integer, ByVal result As PingReply)
    Public Delegate Sub pingDelegate(ByVal id As String)

    Private Sub navitmPing_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmPing.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportComputersPingWorker = New BackgroundWorker
        ReportComputersPingWorker.WorkerReportsProgress = True
        ReportComputersPingWorker.WorkerSupportsCancellation = True
        ReportComputersPingWorker.RunWorkerAsync()
    End Sub

    Private Sub navitmUserO_PrimaryGroups_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmUserO_PrimaryGroups.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportUsersPrimaryGroupWorker = New BackgroundWorker
        ReportUsersPrimaryGroupWorker.WorkerReportsProgress = True
        ReportUsersPrimaryGroupWorker.WorkerSupportsCancellation = True
        ReportUsersPrimaryGroupWorker.RunWorkerAsync()
    End Sub

    Private Sub navitmGroupO_EmptyGroups_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmGroupO_EmptyGroups.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportGroupsEmptyGroupsWorker = New BackgroundWorker
        ReportGroupsEmptyGroupsWorker.WorkerReportsProgress = True
        ReportGroupsEmptyGroupsWorker.WorkerSupportsCancellation = True
        ReportGroupsEmptyGroupsWorker.RunWorkerAsync()
    End Sub


    Private Sub navitmCustom_Filter_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmCustom_Filter.LinkClicked
        ' Opens the custom filter dialog modally, owned by the main form.
        frmCustomFilter.ShowDialog(Me)
    End Sub

    Private Sub btnOverview_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOverview.ItemClick
        frmDashboard.ShowDialog(Me)
    End Sub

    Private Sub navitmComputerO_Created_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmComputerO_Created.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()
        ' Emptied before the run so dates from an earlier run are not counted again.
        CreatedDictionary.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportComputersCreatedWorker = New BackgroundWorker
        ReportComputersCreatedWorker.WorkerReportsProgress = True
        ReportComputersCreatedWorker.WorkerSupportsCancellation = True
        ReportComputersCreatedWorker.RunWorkerAsync()
    End Sub

    Private Sub ccReports_Click(sender As Object, e As EventArgs) Handles ccReports.Click

    End Sub

    Private Sub ccReports_CustomDrawSeries(sender As Object, e As DevExpress.XtraCharts.CustomDrawSeriesEventArgs) Handles ccReports.CustomDrawSeries

    End Sub

    Private Sub gvReports_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles gvReports.CustomDrawCell

    End Sub

    Private Sub SchedulerControl1_PopupMenuShowing(sender As Object, e As DevExpress.XtraScheduler.PopupMenuShowingEventArgs) Handles SchedulerControl1.PopupMenuShowing
        ' Only this one menu is rewritten: its items are replaced by a single View Properties
        ' entry wired to ViewPropertiesClickHandler.
        If e.Menu.Id = CType(20, SchedulerMenuItemId) Then

            e.Menu.Items.Clear()

            ' The new item replaces every stock entry, so this menu offers only View Properties.
            e.Menu.Items.Add(New SchedulerMenuItem("View Properties", New EventHandler(AddressOf ViewPropertiesClickHandler)))
        End If
    End Sub
    ''' <summary>
    ''' Looks up the selected appointment's subject as a directory object name and branches on its
    ''' schema class. Users open the user properties dialog, computers and groups only show a
    ''' message box, and any other class does nothing. An empty selection skips the lookup entirely.
    ''' </summary>
    Public Sub ViewPropertiesClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        If strSelectedObj <> "" Then


            Try

                Dim de As New DirectoryEntry("")
                Dim ds As New DirectorySearcher(de)
                ' The subject is escaped so characters with filter meaning match literally, for
                ' example Sales (EU) becomes Sales \28EU\29.
                ds.Filter = "(Name=" & EscapeLdapFilterValue(strSelectedObj) & ")"
                ds.CacheResults = False
                ' FindOne returns a single result, so when several objects share the name only one
                ' is opened.
                Dim dr As SearchResult = ds.FindOne
                ' If nothing matches, dr is Nothing and this line throws. The Catch then shows
                ' the error instead of opening anything.
                Dim my_de As DirectoryEntry = dr.GetDirectoryEntry
                ' Lowercasing makes the schema class comparisons below case-insensitive.
                Dim strSchema As String = LCase(my_de.SchemaClassName)

                If strSchema = "computer" Then
                    MsgBox("Computer")

                ElseIf strSchema = "user" Then
                    frmUserProperties.ShowDialog(Me)
                ElseIf strSchema = "group" Then
                    MsgBox("Group")
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Escapes a value for use inside an LDAP filter. Backslash, asterisk, both parentheses and the
    ''' null character each become a backslash plus two hex digits, and every other character is
    ''' copied unchanged. For example a*b\c gives a\2ab\5cc, and an empty string gives an empty
    ''' string.
    ''' </summary>
    Friend Shared Function EscapeLdapFilterValue(ByVal value As String) As String
        Dim sb As New StringBuilder
        For Each ch As Char In value
            Select Case ch
                ' Each input character is handled once and escapes go straight to the builder, so
                ' the backslashes added here are never escaped again.
                Case "\"c
                    sb.Append("\5c")
                Case "*"c
                    sb.Append("\2a")
                Case "("c
                    sb.Append("\28")
                Case ")"c
                    sb.Append("\29")
                Case ChrW(0)
                    sb.Append("\00")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Sub SchedulerControl1_SelectionChanged(sender As Object, e As EventArgs) Handles SchedulerControl1.SelectionChanged
        ' Only a single selected appointment updates strSelectedObj; selecting none or several
        ' keeps the previous value.
        If SchedulerControl1.SelectedAppointments.Count = 1 Then
            strSelectedObj = SchedulerControl1.SelectedAppointments(0).Subject
        End If

    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' Opens the address with the system's default handler for web links; the next two buttons
        ' do the same.
        Process.Start("http://www.vendor.example/products/ad-audit/")
    End Sub

    Private Sub BarButtonItem3_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Process.Start("http://www.vendor.example/")
    End Sub

    Private Sub BarButtonItem4_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        Process.Start("http://www.vendor.example/purchase/")
    End Sub

    Private Sub BarButtonItem5_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        ' Shows the license dialog modally with no owner, independent of the startup check.
        frmLicense.ShowDialog()
    End Sub

    ''' <summary>
    ''' Loads a node's direct child OUs on demand the first time it is double-clicked.
    ''' </summary>
    Private Sub TreeList_Explorer_DoubleClick(sender As Object, e As EventArgs) Handles TreeList_Explorer.DoubleClick
        Dim ParentTreeListNode As TreeListNode = TreeList_Explorer.FocusedNode

        ' Only childless nodes are queried, so repeated double-clicks do not duplicate children. A
        ' node with no child OUs is queried again on every double-click.
        If ParentTreeListNode.Nodes.Count = 0 Then
            ' The node's image changes to 21 while the query runs and is set to 6 once it ends.
            ParentTreeListNode.StateImageIndex = 21
            TreeList_Explorer.BeginUnboundLoad()

            Try
                ' Create an initial level search 
                Dim researcher As New DirectorySearcher
                ' The same one-level OU search as on load, rooted at the focused node's ADsPath.
                ' The domain root has no Tag, so like on load it searches from the empty path.
                researcher.SearchRoot = New DirectoryEntry(If(TreeList_Explorer.FocusedNode.Tag, "").ToString)
                researcher.PageSize = 1000
                researcher.Filter = "(&(objectclass=organizationalUnit))"
                researcher.SearchScope = SearchScope.OneLevel

                'Instantiate a new SearchResultCollection object and
                'get the children of the root.
                Dim SearchResults As SearchResultCollection = researcher.FindAll()
                Dim SearchResult As SearchResult


                For Each SearchResult In SearchResults
                    If SearchResult.Properties.Contains("name") Then
                        ' The child stores its ADsPath as Tag, so double-clicking it searches one
                        ' level further down.
                        Dim iNode As TreeListNode = TreeList_Explorer.AppendNode(New Object() {SearchResult.Properties("name")(0)}, ParentTreeListNode, SearchResult.Path)

                        iNode.StateImageIndex = 6

                    End If
                Next
            Catch ex As Exception
                ' As on load, a failed query only shows the message; the load is still ended and
                ' the node's image restored below.
                MsgBox(ex.Message)
            End Try
            ' Sits outside the Try so the unbound load is always ended, whether or not the query
            ' failed.
            TreeList_Explorer.EndUnboundLoad()
            ParentTreeListNode.StateImageIndex = 6
        End If
    End Sub

    ''' <summary>
    ''' Follows the same reset, wait form and new-worker sequence as the other report links.
    ''' </summary>
    Private Sub navitmComputerO_Bitlocker_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navitmComputerO_Bitlocker.LinkClicked
        tabChart.PageVisible = False
        tabCalendar.PageVisible = False

        NavBarControl1.Enabled = False
        gcReports.Enabled = False
        gvReports.Columns.Clear()

        SplashScreenManager.ShowForm(GetType(WaitForm1))

        ReportComputersBitlockerWorker = New BackgroundWorker
        ReportComputersBitlockerWorker.WorkerReportsProgress = True
        ReportComputersBitlockerWorker.WorkerSupportsCancellation = True
        ReportComputersBitlockerWorker.RunWorkerAsync()
    End Sub
End Class
