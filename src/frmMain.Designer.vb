Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SplashScreenManager2 As DevExpress.XtraSplashScreen.SplashScreenManager = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(Global.ADAudit.SplashScreen1), True, True)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim TimeRuler1 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Dim TimeRuler2 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.mnuAbout = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuExit = New DevExpress.XtraBars.BarButtonItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnExport2Excel = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExport2HTML = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExport2PDF = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrintPreview = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.lblSelection = New DevExpress.XtraBars.BarStaticItem()
        Me.lblStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.btnOverview = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintBarManager1 = New DevExpress.XtraPrinting.Preview.PrintBarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(Global.ADAudit.WaitForm1), True, True)
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.TreeList_Explorer = New DevExpress.XtraTreeList.TreeList()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup5 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.navitmCustom_Filter = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.navitmComputerO_Bitlocker = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmPing = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmComputerO_Created = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmComputerO_DisabledAccounts = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmComputerO_OperatingSystem = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup2 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.navitmUserO_DisabledAccounts = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_LastLogonTime = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_LockedAccounts = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_LogonScript = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_NoPasswordExpiration = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_PasswordLastSet = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_PasswordNotRequired = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_PasswordExpirationTime = New DevExpress.XtraNavBar.NavBarItem()
        Me.navitmUserO_PrimaryGroups = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup3 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.navitmGroupO_EmptyGroups = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup4 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabReport = New DevExpress.XtraTab.XtraTabPage()
        Me.gcReports = New DevExpress.XtraGrid.GridControl()
        Me.gvReports = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabChart = New DevExpress.XtraTab.XtraTabPage()
        Me.ccReports = New DevExpress.XtraCharts.ChartControl()
        Me.tabCalendar = New DevExpress.XtraTab.XtraTabPage()
        Me.SchedulerControl1 = New DevExpress.XtraScheduler.SchedulerControl()
        Me.SchedulerStorage1 = New DevExpress.XtraScheduler.SchedulerStorage(Me.components)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.TreeList_Explorer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.SuspendLayout()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabReport.SuspendLayout()
        CType(Me.gcReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChart.SuspendLayout()
        CType(Me.ccReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCalendar.SuspendLayout()
        CType(Me.SchedulerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Office 2013"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationButtonDropDownControl = Me.ApplicationMenu1
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Images = Me.ImageList1
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.btnExport2Excel, Me.btnExport2HTML, Me.btnExport2PDF, Me.btnPrintPreview, Me.BarSubItem1, Me.mnuExit, Me.mnuAbout, Me.lblSelection, Me.lblStatus, Me.btnOverview, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarSubItem2, Me.BarButtonItem3, Me.BarSubItem3, Me.BarButtonItem4, Me.BarButtonItem5})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 26
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMarqueeProgressBar1})
        Me.RibbonControl1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.MacOffice
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1106, 114)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.BarSubItem1)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.ItemLinks.Add(Me.mnuAbout)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarSubItem2)
        Me.ApplicationMenu1.ItemLinks.Add(Me.BarSubItem3)
        Me.ApplicationMenu1.ItemLinks.Add(Me.mnuExit)
        Me.ApplicationMenu1.Name = "ApplicationMenu1"
        Me.ApplicationMenu1.Ribbon = Me.RibbonControl1
        '
        'mnuAbout
        '
        Me.mnuAbout.Caption = "About AD Account Audit"
        Me.mnuAbout.Description = "Information about this application"
        Me.mnuAbout.Id = 8
        Me.mnuAbout.Name = "mnuAbout"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Online"
        Me.BarSubItem2.Description = "Links to Online Material"
        Me.BarSubItem2.Id = 21
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Ixvivex's AD Audit"
        Me.BarButtonItem2.Description = "The application website"
        Me.BarButtonItem2.Id = 20
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Ixvivex Website"
        Me.BarButtonItem3.Description = "The company website"
        Me.BarButtonItem3.Id = 22
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "Licensing"
        Me.BarSubItem3.Description = "Purchase, Register, and View License Information"
        Me.BarSubItem3.Id = 23
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem5)})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Purchase a License"
        Me.BarButtonItem4.Description = "Purchase a license online through our order page"
        Me.BarButtonItem4.Id = 24
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Enter License"
        Me.BarButtonItem5.Description = "Enter your license number to register the software"
        Me.BarButtonItem5.Id = 25
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'mnuExit
        '
        Me.mnuExit.Caption = "Exit"
        Me.mnuExit.Id = 7
        Me.mnuExit.Name = "mnuExit"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "printer.png")
        Me.ImageList1.Images.SetKeyName(1, "doc_excel_csv.png")
        Me.ImageList1.Images.SetKeyName(2, "doc_excel_table.png")
        Me.ImageList1.Images.SetKeyName(3, "doc_pdf.png")
        Me.ImageList1.Images.SetKeyName(4, "blog.png")
        Me.ImageList1.Images.SetKeyName(5, "report.png")
        Me.ImageList1.Images.SetKeyName(6, "folder.png")
        Me.ImageList1.Images.SetKeyName(7, "world.png")
        Me.ImageList1.Images.SetKeyName(8, "connect.png")
        Me.ImageList1.Images.SetKeyName(9, "dashboard.png")
        Me.ImageList1.Images.SetKeyName(10, "hammer_screwdriver.png")
        Me.ImageList1.Images.SetKeyName(11, "transmit.png")
        Me.ImageList1.Images.SetKeyName(12, "chart_pie.png")
        Me.ImageList1.Images.SetKeyName(13, "calendar_2.png")
        Me.ImageList1.Images.SetKeyName(14, "bricks.png")
        Me.ImageList1.Images.SetKeyName(15, "funnel.png")
        Me.ImageList1.Images.SetKeyName(16, "computer.png")
        Me.ImageList1.Images.SetKeyName(17, "printer.png")
        Me.ImageList1.Images.SetKeyName(18, "user.png")
        Me.ImageList1.Images.SetKeyName(19, "group.png")
        Me.ImageList1.Images.SetKeyName(20, "chart_line.png")
        Me.ImageList1.Images.SetKeyName(21, "arrow_refresh.png")
        '
        'btnExport2Excel
        '
        Me.btnExport2Excel.Caption = "Export to Excel"
        Me.btnExport2Excel.Id = 1
        Me.btnExport2Excel.ImageIndex = 2
        Me.btnExport2Excel.Name = "btnExport2Excel"
        '
        'btnExport2HTML
        '
        Me.btnExport2HTML.Caption = "Export to HTML"
        Me.btnExport2HTML.Id = 2
        Me.btnExport2HTML.ImageIndex = 4
        Me.btnExport2HTML.Name = "btnExport2HTML"
        '
        'btnExport2PDF
        '
        Me.btnExport2PDF.Caption = "Export to PDF"
        Me.btnExport2PDF.Id = 3
        Me.btnExport2PDF.ImageIndex = 3
        Me.btnExport2PDF.Name = "btnExport2PDF"
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Caption = "Print Preview"
        Me.btnPrintPreview.Id = 4
        Me.btnPrintPreview.ImageIndex = 0
        Me.btnPrintPreview.Name = "btnPrintPreview"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "BarSubItem1"
        Me.BarSubItem1.Id = 6
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'lblSelection
        '
        Me.lblSelection.Caption = "Ready"
        Me.lblSelection.Id = 9
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'lblStatus
        '
        Me.lblStatus.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lblStatus.Caption = "Ready."
        Me.lblStatus.Id = 10
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'btnOverview
        '
        Me.btnOverview.Caption = "Overview"
        Me.btnOverview.Id = 12
        Me.btnOverview.ImageIndex = 9
        Me.btnOverview.Name = "btnOverview"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Created"
        Me.BarButtonItem1.Id = 19
        Me.BarButtonItem1.ImageIndex = 20
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup3, Me.RibbonPageGroup4, Me.RibbonPageGroup1, Me.RibbonPageGroup2})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "General"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.AllowTextClipping = False
        Me.RibbonPageGroup3.ItemLinks.Add(Me.btnOverview)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.ShowCaptionButton = False
        Me.RibbonPageGroup3.Text = "Compliance"
        Me.RibbonPageGroup3.Visible = False
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BarButtonItem1)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.ShowCaptionButton = False
        Me.RibbonPageGroup4.Text = "History"
        Me.RibbonPageGroup4.Visible = False
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.AllowTextClipping = False
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnExport2Excel)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnExport2HTML)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnExport2PDF)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        Me.RibbonPageGroup1.Text = "Export"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.AllowTextClipping = False
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnPrintPreview)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.ShowCaptionButton = False
        Me.RibbonPageGroup2.Text = "Print"
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.lblSelection)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.lblStatus)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 722)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1106, 28)
        '
        'PrintBarManager1
        '
        Me.PrintBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.PrintBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.PrintBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.PrintBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.PrintBarManager1.Form = Me
        Me.PrintBarManager1.ImageStream = CType(resources.GetObject("PrintBarManager1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.PrintBarManager1.MaxItemId = 57
        Me.PrintBarManager1.PreviewBar = Nothing
        Me.PrintBarManager1.TransparentEditors = True
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1106, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 750)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1106, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 750)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1106, 0)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 750)
        '
        'PanelControl1
        '
        Me.PanelControl1.Appearance.BackColor = System.Drawing.Color.White
        Me.PanelControl1.Appearance.Options.UseBackColor = True
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 114)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1106, 27)
        Me.PanelControl1.TabIndex = 13
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 141)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.TreeList_Explorer)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SplitContainerControl2)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1106, 581)
        Me.SplitContainerControl1.SplitterPosition = 236
        Me.SplitContainerControl1.TabIndex = 21
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'TreeList_Explorer
        '
        Me.TreeList_Explorer.Appearance.SelectedRow.Options.UseImage = True
        Me.TreeList_Explorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList_Explorer.Location = New System.Drawing.Point(0, 0)
        Me.TreeList_Explorer.Name = "TreeList_Explorer"
        Me.TreeList_Explorer.OptionsBehavior.Editable = False
        Me.TreeList_Explorer.OptionsFind.ShowClearButton = False
        Me.TreeList_Explorer.OptionsMenu.EnableColumnMenu = False
        Me.TreeList_Explorer.OptionsMenu.EnableFooterMenu = False
        Me.TreeList_Explorer.OptionsMenu.ShowAutoFilterRowItem = False
        Me.TreeList_Explorer.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList_Explorer.OptionsSelection.UseIndicatorForSelection = True
        Me.TreeList_Explorer.OptionsView.ShowColumns = False
        Me.TreeList_Explorer.OptionsView.ShowHorzLines = False
        Me.TreeList_Explorer.OptionsView.ShowVertLines = False
        Me.TreeList_Explorer.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.Default
        Me.TreeList_Explorer.Size = New System.Drawing.Size(236, 581)
        Me.TreeList_Explorer.StateImageList = Me.ImageList1
        Me.TreeList_Explorer.TabIndex = 1
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.NavBarControl1)
        Me.SplitContainerControl2.Panel1.Text = "Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.XtraTabControl1)
        Me.SplitContainerControl2.Panel2.Text = "Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(858, 581)
        Me.SplitContainerControl2.SplitterPosition = 209
        Me.SplitContainerControl2.TabIndex = 15
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup5
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup5, Me.NavBarGroup1, Me.NavBarGroup2, Me.NavBarGroup3, Me.NavBarGroup4})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.navitmUserO_LogonScript, Me.navitmUserO_PasswordLastSet, Me.navitmUserO_PasswordNotRequired, Me.navitmComputerO_DisabledAccounts, Me.navitmUserO_NoPasswordExpiration, Me.navitmUserO_DisabledAccounts, Me.navitmUserO_PasswordExpirationTime, Me.navitmUserO_LastLogonTime, Me.navitmComputerO_OperatingSystem, Me.navitmUserO_LockedAccounts, Me.navitmPing, Me.navitmUserO_PrimaryGroups, Me.navitmGroupO_EmptyGroups, Me.navitmCustom_Filter, Me.navitmComputerO_Created, Me.navitmComputerO_Bitlocker})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 209
        Me.NavBarControl1.Size = New System.Drawing.Size(209, 581)
        Me.NavBarControl1.SmallImages = Me.ImageList1
        Me.NavBarControl1.TabIndex = 0
        Me.NavBarControl1.Text = "NavBarControl1"
        '
        'NavBarGroup5
        '
        Me.NavBarGroup5.Caption = "Custom"
        Me.NavBarGroup5.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmCustom_Filter)})
        Me.NavBarGroup5.Name = "NavBarGroup5"
        Me.NavBarGroup5.SmallImageIndex = 14
        '
        'navitmCustom_Filter
        '
        Me.navitmCustom_Filter.Caption = "Custom Filter"
        Me.navitmCustom_Filter.Name = "navitmCustom_Filter"
        Me.navitmCustom_Filter.SmallImageIndex = 15
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "Computer Objects"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmComputerO_Bitlocker), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmPing), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmComputerO_Created), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmComputerO_DisabledAccounts), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmComputerO_OperatingSystem)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        Me.NavBarGroup1.SmallImageIndex = 16
        '
        'navitmComputerO_Bitlocker
        '
        Me.navitmComputerO_Bitlocker.Caption = "Bitlocker Recovery Keys"
        Me.navitmComputerO_Bitlocker.Name = "navitmComputerO_Bitlocker"
        Me.navitmComputerO_Bitlocker.SmallImageIndex = 5
        '
        'navitmPing
        '
        Me.navitmPing.Caption = "Check Online Status"
        Me.navitmPing.Name = "navitmPing"
        Me.navitmPing.SmallImageIndex = 10
        '
        'navitmComputerO_Created
        '
        Me.navitmComputerO_Created.Caption = "Created"
        Me.navitmComputerO_Created.Name = "navitmComputerO_Created"
        Me.navitmComputerO_Created.SmallImageIndex = 13
        '
        'navitmComputerO_DisabledAccounts
        '
        Me.navitmComputerO_DisabledAccounts.Caption = "Disabled Accounts"
        Me.navitmComputerO_DisabledAccounts.Name = "navitmComputerO_DisabledAccounts"
        Me.navitmComputerO_DisabledAccounts.SmallImageIndex = 5
        '
        'navitmComputerO_OperatingSystem
        '
        Me.navitmComputerO_OperatingSystem.Caption = "Operating System"
        Me.navitmComputerO_OperatingSystem.Name = "navitmComputerO_OperatingSystem"
        Me.navitmComputerO_OperatingSystem.SmallImageIndex = 12
        '
        'NavBarGroup2
        '
        Me.NavBarGroup2.Caption = "User Objects"
        Me.NavBarGroup2.Expanded = True
        Me.NavBarGroup2.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_DisabledAccounts), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_LastLogonTime), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_LockedAccounts), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_LogonScript), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_NoPasswordExpiration), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_PasswordLastSet), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_PasswordNotRequired), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_PasswordExpirationTime), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmUserO_PrimaryGroups)})
        Me.NavBarGroup2.Name = "NavBarGroup2"
        Me.NavBarGroup2.SmallImageIndex = 18
        '
        'navitmUserO_DisabledAccounts
        '
        Me.navitmUserO_DisabledAccounts.Caption = "Disabled Accounts"
        Me.navitmUserO_DisabledAccounts.Name = "navitmUserO_DisabledAccounts"
        Me.navitmUserO_DisabledAccounts.SmallImageIndex = 5
        '
        'navitmUserO_LastLogonTime
        '
        Me.navitmUserO_LastLogonTime.Caption = "Last Logon Time"
        Me.navitmUserO_LastLogonTime.Name = "navitmUserO_LastLogonTime"
        Me.navitmUserO_LastLogonTime.SmallImageIndex = 5
        '
        'navitmUserO_LockedAccounts
        '
        Me.navitmUserO_LockedAccounts.Caption = "Locked Accounts"
        Me.navitmUserO_LockedAccounts.Name = "navitmUserO_LockedAccounts"
        Me.navitmUserO_LockedAccounts.SmallImageIndex = 5
        '
        'navitmUserO_LogonScript
        '
        Me.navitmUserO_LogonScript.Caption = "Login Script"
        Me.navitmUserO_LogonScript.Name = "navitmUserO_LogonScript"
        Me.navitmUserO_LogonScript.SmallImageIndex = 5
        ToolTipTitleItem1.Text = "Login Script"
        ToolTipItem1.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipItem1.Appearance.Options.UseImage = True
        ToolTipItem1.Image = CType(resources.GetObject("ToolTipItem1.Image"), System.Drawing.Image)
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = resources.GetString("ToolTipItem1.Text")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.navitmUserO_LogonScript.SuperTip = SuperToolTip1
        '
        'navitmUserO_NoPasswordExpiration
        '
        Me.navitmUserO_NoPasswordExpiration.Caption = "No Password Expiration"
        Me.navitmUserO_NoPasswordExpiration.Name = "navitmUserO_NoPasswordExpiration"
        Me.navitmUserO_NoPasswordExpiration.SmallImageIndex = 5
        ToolTipTitleItem2.Text = "No Password Expiration"
        ToolTipItem2.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipItem2.Appearance.Options.UseImage = True
        ToolTipItem2.Image = CType(resources.GetObject("ToolTipItem2.Image"), System.Drawing.Image)
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = resources.GetString("ToolTipItem2.Text")
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.navitmUserO_NoPasswordExpiration.SuperTip = SuperToolTip2
        '
        'navitmUserO_PasswordLastSet
        '
        Me.navitmUserO_PasswordLastSet.Caption = "Password Last Set"
        Me.navitmUserO_PasswordLastSet.Name = "navitmUserO_PasswordLastSet"
        Me.navitmUserO_PasswordLastSet.SmallImageIndex = 5
        '
        'navitmUserO_PasswordNotRequired
        '
        Me.navitmUserO_PasswordNotRequired.Caption = "Password Not Required"
        Me.navitmUserO_PasswordNotRequired.Name = "navitmUserO_PasswordNotRequired"
        Me.navitmUserO_PasswordNotRequired.SmallImageIndex = 5
        ToolTipTitleItem3.Text = "Password Not Required"
        ToolTipItem3.Appearance.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        ToolTipItem3.Appearance.Options.UseImage = True
        ToolTipItem3.Image = CType(resources.GetObject("ToolTipItem3.Image"), System.Drawing.Image)
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "According to security best practices all accounts must require a password. This r" & _
    "eport will query the directory and return those machines where the Password Not " & _
    "Required attribute is set."
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        Me.navitmUserO_PasswordNotRequired.SuperTip = SuperToolTip3
        '
        'navitmUserO_PasswordExpirationTime
        '
        Me.navitmUserO_PasswordExpirationTime.Caption = "Password Expiration Time"
        Me.navitmUserO_PasswordExpirationTime.Name = "navitmUserO_PasswordExpirationTime"
        Me.navitmUserO_PasswordExpirationTime.SmallImageIndex = 13
        '
        'navitmUserO_PrimaryGroups
        '
        Me.navitmUserO_PrimaryGroups.Caption = "Primary Groups"
        Me.navitmUserO_PrimaryGroups.Name = "navitmUserO_PrimaryGroups"
        Me.navitmUserO_PrimaryGroups.SmallImageIndex = 5
        '
        'NavBarGroup3
        '
        Me.NavBarGroup3.Caption = "Group Objects"
        Me.NavBarGroup3.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.navitmGroupO_EmptyGroups)})
        Me.NavBarGroup3.Name = "NavBarGroup3"
        Me.NavBarGroup3.SmallImageIndex = 19
        '
        'navitmGroupO_EmptyGroups
        '
        Me.navitmGroupO_EmptyGroups.Caption = "Empty Groups "
        Me.navitmGroupO_EmptyGroups.Name = "navitmGroupO_EmptyGroups"
        Me.navitmGroupO_EmptyGroups.SmallImageIndex = 5
        '
        'NavBarGroup4
        '
        Me.NavBarGroup4.Caption = "Printer Objects"
        Me.NavBarGroup4.Expanded = True
        Me.NavBarGroup4.Name = "NavBarGroup4"
        Me.NavBarGroup4.SmallImageIndex = 17
        Me.NavBarGroup4.Visible = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabReport
        Me.XtraTabControl1.Size = New System.Drawing.Size(637, 581)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabReport, Me.tabChart, Me.tabCalendar})
        '
        'tabReport
        '
        Me.tabReport.Controls.Add(Me.gcReports)
        Me.tabReport.Image = CType(resources.GetObject("tabReport.Image"), System.Drawing.Image)
        Me.tabReport.Name = "tabReport"
        Me.tabReport.Size = New System.Drawing.Size(635, 553)
        Me.tabReport.Text = "Report"
        '
        'gcReports
        '
        Me.gcReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcReports.Location = New System.Drawing.Point(0, 0)
        Me.gcReports.MainView = Me.gvReports
        Me.gcReports.MenuManager = Me.RibbonControl1
        Me.gcReports.Name = "gcReports"
        Me.gcReports.Size = New System.Drawing.Size(635, 553)
        Me.gcReports.TabIndex = 2
        Me.gcReports.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvReports})
        '
        'gvReports
        '
        Me.gvReports.GridControl = Me.gcReports
        Me.gvReports.Name = "gvReports"
        Me.gvReports.OptionsBehavior.Editable = False
        Me.gvReports.OptionsView.HeaderFilterButtonShowMode = DevExpress.XtraEditors.Controls.FilterButtonShowMode.SmartTag
        Me.gvReports.OptionsView.ShowAutoFilterRow = True
        Me.gvReports.OptionsView.ShowFooter = True
        '
        'tabChart
        '
        Me.tabChart.Controls.Add(Me.ccReports)
        Me.tabChart.Image = CType(resources.GetObject("tabChart.Image"), System.Drawing.Image)
        Me.tabChart.Name = "tabChart"
        Me.tabChart.PageVisible = False
        Me.tabChart.Size = New System.Drawing.Size(635, 553)
        Me.tabChart.Text = "Chart"
        '
        'ccReports
        '
        Me.ccReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ccReports.Location = New System.Drawing.Point(0, 0)
        Me.ccReports.Name = "ccReports"
        Me.ccReports.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ccReports.SeriesSorting = DevExpress.XtraCharts.SortingMode.Ascending
        SideBySideBarSeriesLabel1.LineVisible = True
        Me.ccReports.SeriesTemplate.Label = SideBySideBarSeriesLabel1
        Me.ccReports.Size = New System.Drawing.Size(641, 553)
        Me.ccReports.TabIndex = 0
        '
        'tabCalendar
        '
        Me.tabCalendar.Controls.Add(Me.SchedulerControl1)
        Me.tabCalendar.Image = CType(resources.GetObject("tabCalendar.Image"), System.Drawing.Image)
        Me.tabCalendar.Name = "tabCalendar"
        Me.tabCalendar.PageVisible = False
        Me.tabCalendar.Size = New System.Drawing.Size(635, 553)
        Me.tabCalendar.Text = "Calendar"
        '
        'SchedulerControl1
        '
        Me.SchedulerControl1.ActiveViewType = DevExpress.XtraScheduler.SchedulerViewType.Month
        Me.SchedulerControl1.AppointmentImages = Me.ImageList1
        Me.SchedulerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SchedulerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SchedulerControl1.MenuManager = Me.RibbonControl1
        Me.SchedulerControl1.Name = "SchedulerControl1"
        Me.SchedulerControl1.OptionsBehavior.ShowRemindersForm = False
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentCopy = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentCreate = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDelete = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDrag = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDragBetweenResources = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentEdit = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentMultiSelect = False
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowDisplayAppointmentDependencyForm = DevExpress.XtraScheduler.AllowDisplayAppointmentDependencyForm.Never
        Me.SchedulerControl1.OptionsCustomization.AllowDisplayAppointmentForm = DevExpress.XtraScheduler.AllowDisplayAppointmentForm.Never
        Me.SchedulerControl1.OptionsCustomization.AllowInplaceEditor = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsView.NavigationButtons.NextCaption = "Next"
        Me.SchedulerControl1.OptionsView.NavigationButtons.PrevCaption = "Previous"
        Me.SchedulerControl1.Size = New System.Drawing.Size(641, 553)
        Me.SchedulerControl1.Start = New Date(2013, 5, 20, 0, 0, 0, 0)
        Me.SchedulerControl1.Storage = Me.SchedulerStorage1
        Me.SchedulerControl1.TabIndex = 0
        Me.SchedulerControl1.Text = "SchedulerControl1"
        Me.SchedulerControl1.Views.DayView.TimeRulers.Add(TimeRuler1)
        Me.SchedulerControl1.Views.GanttView.Enabled = False
        Me.SchedulerControl1.Views.TimelineView.Enabled = False
        Me.SchedulerControl1.Views.WorkWeekView.Enabled = False
        Me.SchedulerControl1.Views.WorkWeekView.TimeRulers.Add(TimeRuler2)
        '
        'SchedulerStorage1
        '
        Me.SchedulerStorage1.EnableReminders = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1106, 750)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ixvivex's AD Audit v1.0"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.TreeList_Explorer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabReport.ResumeLayout(False)
        CType(Me.gcReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChart.ResumeLayout(False)
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ccReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCalendar.ResumeLayout(False)
        CType(Me.SchedulerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
