' Stand-in for DevExpress's WinForms controls: the scheduler (SchedulerControl) and its storage (SchedulerStorage).
' The control shows the storage's appointments as a list of "start | subject" rows sorted by start, in an inner
' System.Windows.Forms.ListView. Each row's colours come from the AppointmentViewInfoCustomizing event, raised for
' an appointment whenever its row is (re)built. Selecting rows sets SelectedAppointments and raises SelectionChanged;
' a right-click (the list's MouseUp with the right button) raises PopupMenuShowing with the appointment menu
' (over a row) or the default menu (elsewhere), then shows the menu's items in the list's ContextMenuStrip.
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports DevExpress.Utils.Menu

Namespace DevExpress.XtraScheduler

    Public Enum SchedulerViewType
        Day
        Week
        Month
        WorkWeek
        Timeline
        Gantt
    End Enum

    Public Enum UsedAppointmentType
        None
        All
        NonRecurring
        Custom
    End Enum

    Public Enum AllowDisplayAppointmentForm
        Auto
        Always
        Never
    End Enum

    Public Enum AllowDisplayAppointmentDependencyForm
        Auto
        Always
        Never
    End Enum

    Public Enum AppointmentType
        Normal
        Pattern
        Occurrence
        ChangedOccurrence
        DeletedOccurrence
    End Enum

    Public Enum AppointmentTimeVisibility
        Auto
        Always
        Never
    End Enum

    ''' <summary>Which popup menu a PopupMenuShowing event is about.</summary>
    Public Enum SchedulerMenuItemId
        Custom = 0
        DefaultMenu = 1
        AppointmentMenu = 20
    End Enum

    Public Class Appointment
        Friend Sub New(type As AppointmentType)
            Me.Type = type
        End Sub

        Public ReadOnly Property Type As AppointmentType
        Public Property Start As Date
        Public Property AllDay As Boolean
        Public Property Subject As String = ""
        Public Property Description As String = ""
    End Class

    Public Class AppointmentBaseCollection
        Inherits Collection(Of Appointment)
    End Class

    ''' <summary>A storage's appointments. Adding one adds its row to the schedulers that show the storage;
    ''' any other change rebuilds their rows.</summary>
    Public Class AppointmentCollection
        Inherits AppointmentBaseCollection

        Friend Event Added(apt As Appointment)
        Friend Event Reset()

        Protected Overrides Sub InsertItem(index As Integer, item As Appointment)
            MyBase.InsertItem(index, item)
            RaiseEvent Added(item)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Appointment)
            MyBase.SetItem(index, item)
            RaiseEvent Reset()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Reset()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Reset()
        End Sub
    End Class

    Public Class SchedulerStorage
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property EnableReminders As Boolean = True
        Public ReadOnly Property Appointments As New AppointmentCollection()

        Public Function CreateAppointment(type As AppointmentType) As Appointment
            Return New Appointment(type)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TimeRuler
        Public Property Caption As String = ""
        Public Property Visible As Boolean = True
    End Class

    Public Class TimeRulerCollection
        Inherits Collection(Of TimeRuler)
    End Class

    Public Class AppointmentDisplayOptions
        Public Property StartTimeVisibility As AppointmentTimeVisibility = AppointmentTimeVisibility.Auto
        Public Property EndTimeVisibility As AppointmentTimeVisibility = AppointmentTimeVisibility.Auto
    End Class

    Public Class SchedulerViewBase
        Public Property Enabled As Boolean = True
        Public ReadOnly Property AppointmentDisplayOptions As New AppointmentDisplayOptions()
    End Class

    Public Class DayView
        Inherits SchedulerViewBase
        Public ReadOnly Property TimeRulers As New TimeRulerCollection()
    End Class

    Public Class WorkWeekView
        Inherits DayView
    End Class

    Public Class WeekView
        Inherits SchedulerViewBase
    End Class

    Public Class MonthView
        Inherits SchedulerViewBase
    End Class

    Public Class TimelineView
        Inherits SchedulerViewBase
    End Class

    Public Class GanttView
        Inherits SchedulerViewBase
    End Class

    Public Class SchedulerViewRepository
        Public ReadOnly Property DayView As New DayView()
        Public ReadOnly Property WorkWeekView As New WorkWeekView()
        Public ReadOnly Property WeekView As New WeekView()
        Public ReadOnly Property MonthView As New MonthView()
        Public ReadOnly Property TimelineView As New TimelineView()
        Public ReadOnly Property GanttView As New GanttView()
    End Class

    Public Class SchedulerOptionsBehavior
        Public Property ShowRemindersForm As Boolean = True
    End Class

    Public Class SchedulerOptionsCustomization
        Public Property AllowAppointmentCopy As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentCreate As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentDelete As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentDrag As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentDragBetweenResources As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentEdit As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentResize As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowInplaceEditor As UsedAppointmentType = UsedAppointmentType.All
        Public Property AllowAppointmentMultiSelect As Boolean = True
        Public Property AllowDisplayAppointmentDependencyForm As AllowDisplayAppointmentDependencyForm = AllowDisplayAppointmentDependencyForm.Auto
        Public Property AllowDisplayAppointmentForm As AllowDisplayAppointmentForm = AllowDisplayAppointmentForm.Auto
    End Class

    Public Class NavigationButtonOptions
        Public Property NextCaption As String = "Next Appointment"
        Public Property PrevCaption As String = "Previous Appointment"
    End Class

    Public Class SchedulerOptionsView
        Public ReadOnly Property NavigationButtons As New NavigationButtonOptions()
    End Class

    ''' <summary>The colours an appointment is drawn in.</summary>
    Public Class AppointmentAppearance
        Public Property ForeColor As Color
        Public Property BackColor As Color
    End Class

    Public Class AppointmentViewInfo
        Friend Sub New(apt As Appointment, foreColor As Color, backColor As Color)
            Appointment = apt
            Appearance = New AppointmentAppearance With {.ForeColor = foreColor, .BackColor = backColor}
        End Sub

        Public ReadOnly Property Appointment As Appointment
        Public ReadOnly Property Appearance As AppointmentAppearance
    End Class

    Public Class AppointmentViewInfoCustomizingEventArgs
        Inherits EventArgs

        Public Sub New(viewInfo As AppointmentViewInfo)
            Me.ViewInfo = viewInfo
        End Sub

        Public ReadOnly Property ViewInfo As AppointmentViewInfo
    End Class

    Public Delegate Sub AppointmentViewInfoCustomizingEventHandler(sender As Object, e As AppointmentViewInfoCustomizingEventArgs)

    ''' <summary>A scheduler's popup menu; Id tells which one it is.</summary>
    Public Class SchedulerPopupMenu
        Inherits DXSubMenuItem

        Public Sub New(id As SchedulerMenuItemId)
            Me.Id = id
        End Sub

        Public Property Id As SchedulerMenuItemId
    End Class

    Public Class SchedulerMenuItem
        Inherits DXMenuItem

        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub

        Public Sub New(caption As String, click As EventHandler)
            MyBase.New(caption, click)
        End Sub
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs

        Public Sub New(menu As SchedulerPopupMenu)
            Me.Menu = menu
        End Sub

        Public Property Menu As SchedulerPopupMenu
    End Class

    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    Public Class SchedulerControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly list As ListView
        Private ReadOnly popup As ContextMenuStrip
        Private storageValue As SchedulerStorage
        Private startValue As Date = Date.Today
        Private showingPopup As Boolean
        Private deselecting As Boolean
        Private initializing As Boolean

        Public Sub New()
            list = New ListView With {.Dock = DockStyle.Fill, .View = System.Windows.Forms.View.Details, .FullRowSelect = True,
                                      .HideSelection = False, .MultiSelect = True, .HeaderStyle = ColumnHeaderStyle.Nonclickable,
                                      .ShowItemToolTips = True}
            list.Columns.Add("Start", 150)
            list.Columns.Add("Subject", 300)
            popup = New ContextMenuStrip()
            list.ContextMenuStrip = popup
            AddHandler list.ItemSelectionChanged, AddressOf ListItemSelectionChanged
            AddHandler list.MouseUp, AddressOf ListMouseUp
            AddHandler list.Click, Sub(sender, e) OnClick(e)
            AddHandler list.Resize, Sub(sender, e) list.Columns(1).Width = Math.Max(100, list.ClientSize.Width - list.Columns(0).Width - 4)
            AddHandler popup.Opening, Sub(sender, e) e.Cancel = e.Cancel OrElse Not showingPopup
            Controls.Add(list)
        End Sub

        Public Property ActiveViewType As SchedulerViewType = SchedulerViewType.Day
        Public Property AppointmentImages As ImageList
        Public Property MenuManager As Object
        Public ReadOnly Property OptionsBehavior As New SchedulerOptionsBehavior()
        Public ReadOnly Property OptionsCustomization As New SchedulerOptionsCustomization()
        Public ReadOnly Property OptionsView As New SchedulerOptionsView()
        Public ReadOnly Property Views As New SchedulerViewRepository()
        Public ReadOnly Property SelectedAppointments As New AppointmentBaseCollection()

        Public ReadOnly Property DayView As DayView
            Get
                Return Views.DayView
            End Get
        End Property

        Public ReadOnly Property WeekView As WeekView
            Get
                Return Views.WeekView
            End Get
        End Property

        Public ReadOnly Property MonthView As MonthView
            Get
                Return Views.MonthView
            End Get
        End Property

        ''' <summary>The first date to show: the list scrolls to the first appointment on or after it.</summary>
        Public Property Start As Date
            Get
                Return startValue
            End Get
            Set(value As Date)
                startValue = value
                For Each item As ListViewItem In list.Items
                    If DirectCast(item.Tag, Appointment).Start >= value Then
                        item.EnsureVisible()
                        Exit For
                    End If
                Next
            End Set
        End Property

        Public Property Storage As SchedulerStorage
            Get
                Return storageValue
            End Get
            Set(value As SchedulerStorage)
                If storageValue IsNot Nothing Then
                    RemoveHandler storageValue.Appointments.Added, AddressOf AppointmentAdded
                    RemoveHandler storageValue.Appointments.Reset, AddressOf RebuildRows
                End If
                storageValue = value
                If value IsNot Nothing Then
                    AddHandler value.Appointments.Added, AddressOf AppointmentAdded
                    AddHandler value.Appointments.Reset, AddressOf RebuildRows
                End If
                RebuildRows()
            End Set
        End Property

        Public Event AppointmentViewInfoCustomizing As AppointmentViewInfoCustomizingEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event SelectionChanged As EventHandler

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            initializing = False
            RebuildRows()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                Storage = Nothing
                popup.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Function ActiveView() As SchedulerViewBase
            Select Case ActiveViewType
                Case SchedulerViewType.Week : Return Views.WeekView
                Case SchedulerViewType.Month : Return Views.MonthView
                Case SchedulerViewType.WorkWeek : Return Views.WorkWeekView
                Case SchedulerViewType.Timeline : Return Views.TimelineView
                Case SchedulerViewType.Gantt : Return Views.GanttView
                Case Else : Return Views.DayView
            End Select
        End Function

        ''' <summary>An appointment's row, in the colours that AppointmentViewInfoCustomizing leaves.</summary>
        Private Function MakeRow(apt As Appointment) As ListViewItem
            Dim info As New AppointmentViewInfo(apt, list.ForeColor, list.BackColor)
            RaiseEvent AppointmentViewInfoCustomizing(Me, New AppointmentViewInfoCustomizingEventArgs(info))
            Dim hideTime = apt.AllDay OrElse ActiveView().AppointmentDisplayOptions.StartTimeVisibility = AppointmentTimeVisibility.Never
            Dim row As New ListViewItem(If(hideTime, apt.Start.ToShortDateString(), apt.Start.ToShortDateString() & " " & apt.Start.ToShortTimeString()))
            row.SubItems.Add(If(apt.Subject, ""))
            row.ForeColor = info.Appearance.ForeColor
            row.BackColor = info.Appearance.BackColor
            row.ToolTipText = apt.Description
            row.Tag = apt
            Return row
        End Function

        Private Sub AppointmentAdded(apt As Appointment)
            If initializing Then Return
            list.MultiSelect = OptionsCustomization.AllowAppointmentMultiSelect
            Dim index = 0
            While index < list.Items.Count AndAlso DirectCast(list.Items(index).Tag, Appointment).Start <= apt.Start
                index += 1
            End While
            list.Items.Insert(index, MakeRow(apt))
        End Sub

        Private Sub RebuildRows()
            If initializing Then Return
            list.MultiSelect = OptionsCustomization.AllowAppointmentMultiSelect
            list.BeginUpdate()
            list.Items.Clear()
            If storageValue IsNot Nothing Then
                For Each apt In storageValue.Appointments.OrderBy(Function(a) a.Start)
                    list.Items.Add(MakeRow(apt))
                Next
            End If
            list.EndUpdate()
            SyncSelection()
        End Sub

        ''' <summary>Keeps a single selection unless multi-select is allowed (the list does so itself only once its
        ''' window exists), then copies the selection to SelectedAppointments.</summary>
        Private Sub ListItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs)
            If deselecting Then Return
            If e.IsSelected AndAlso Not list.MultiSelect Then
                deselecting = True
                Try
                    For Each row As ListViewItem In list.Items
                        If row IsNot e.Item AndAlso row.Selected Then row.Selected = False
                    Next
                Finally
                    deselecting = False
                End Try
            End If
            SyncSelection()
        End Sub

        ''' <summary>Copies the list's selected rows to SelectedAppointments and raises SelectionChanged if they changed.
        ''' (Reads each row's Selected: the list's SelectedItems stays empty until its window exists.)</summary>
        Private Sub SyncSelection()
            Dim selected = list.Items.Cast(Of ListViewItem)().Where(Function(row) row.Selected).Select(Function(row) DirectCast(row.Tag, Appointment)).ToList()
            If selected.SequenceEqual(SelectedAppointments) Then Return
            SelectedAppointments.Clear()
            For Each apt In selected
                SelectedAppointments.Add(apt)
            Next
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>A right-click selects the row under the pointer (off the rows it clears the selection) and shows
        ''' the appointment menu or the default menu, as PopupMenuShowing leaves it.</summary>
        Private Sub ListMouseUp(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            Dim row = list.GetItemAt(e.X, e.Y)
            If row Is Nothing OrElse Not row.Selected Then
                For Each other As ListViewItem In list.Items
                    If other IsNot row AndAlso other.Selected Then other.Selected = False
                Next
                If row IsNot Nothing Then
                    row.Selected = True
                    row.Focused = True
                End If
            End If
            SyncSelection()

            Dim menu As New SchedulerPopupMenu(If(row Is Nothing, SchedulerMenuItemId.DefaultMenu, SchedulerMenuItemId.AppointmentMenu))
            If row Is Nothing Then
                menu.Items.Add(New SchedulerMenuItem("Go to Today", Sub(s, a) Start = Date.Today))
            Else
                Dim apt = DirectCast(row.Tag, Appointment)
                menu.Items.Add(New SchedulerMenuItem("Open", Sub(s, a) MessageBox.Show(Me, apt.Start.ToString() & Environment.NewLine & apt.Description, apt.Subject)) With {
                               .Enabled = OptionsCustomization.AllowDisplayAppointmentForm <> AllowDisplayAppointmentForm.Never})
            End If
            Dim args As New PopupMenuShowingEventArgs(menu)
            RaiseEvent PopupMenuShowing(Me, args)

            For Each old In popup.Items.Cast(Of ToolStripItem)().ToList()
                old.Dispose()
            Next
            If args.Menu IsNot Nothing Then AddMenuItems(popup.Items, args.Menu.Items)
            If popup.Items.Count = 0 Then Return
            showingPopup = True
            Try
                popup.Show(list, e.Location)
            Finally
                showingPopup = False
            End Try
        End Sub

        ''' <summary>Turns menu items into ToolStrip items whose Click runs the menu item's handlers.</summary>
        Private Shared Sub AddMenuItems(target As ToolStripItemCollection, items As DXMenuItemCollection)
            For Each dx In items
                If Not dx.Visible Then Continue For
                Dim item As New ToolStripMenuItem(dx.Caption) With {.Enabled = dx.Enabled}
                Dim subMenu = TryCast(dx, DXSubMenuItem)
                If subMenu IsNot Nothing Then
                    AddMenuItems(item.DropDownItems, subMenu.Items)
                Else
                    AddHandler item.Click, Sub(sender, e) dx.OnClick()
                End If
                target.Add(item)
            Next
        End Sub
    End Class

End Namespace
