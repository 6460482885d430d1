' Stand-in for DevExpress's WinForms controls: bar items, the ribbon (a ToolStrip docked at the
' top: the application menu as a drop-down, then each page's visible groups as buttons) and the
' ribbon status bar (a StatusStrip).
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    Public Enum BarItemLinkAlignment
        [Default]
        Right
    End Enum

    ''' <summary>
    ''' A command. Every ToolStripItem made for it has its Name and the item as Tag, shows its
    ''' Caption (also when it changes later) and raises ItemClick when clicked.
    ''' </summary>
    Public Class BarItem
        Inherits Component

        Private _caption As String
        Private ReadOnly views As New List(Of ToolStripItem)

        Public Property Name As String
        Public Property Id As Integer
        Public Property Description As String
        Public Property ImageIndex As Integer = -1
        Public Property Alignment As BarItemLinkAlignment

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                views.RemoveAll(Function(v) v.IsDisposed)
                For Each v In views
                    v.Text = value
                Next
            End Set
        End Property

        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)

        ''' <summary>Makes the ToolStripItem show this item; a click on it raises ItemClick with link.</summary>
        Friend Sub Attach(view As ToolStripItem, link As BarItemLink, sender As Object, images As ImageList)
            view.Name = Name
            view.Tag = Me
            view.Text = Caption
            view.ToolTipText = Description
            If images IsNot Nothing AndAlso ImageIndex >= 0 AndAlso ImageIndex < images.Images.Count Then
                view.Image = images.Images(ImageIndex)
            End If
            AddHandler view.Click, Sub() RaiseEvent ItemClick(sender, New ItemClickEventArgs(Me, link))
            views.Add(view)
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property TextAlignment As StringAlignment
    End Class

    ''' <summary>An item that opens a list of other items (its LinksPersistInfo).</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    ''' <summary>One appearance of an item in a menu, group or bar.</summary>
    Public Class BarItemLink
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    Public Class BarItemLinkCollection
        Inherits Collection(Of BarItemLink)

        Friend Changed As Action

        Public Overloads Function Add(item As BarItem) As BarItemLink
            Dim link As New BarItemLink(item)
            Add(link)
            Return link
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As BarItemLink)
            MyBase.InsertItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class

    Friend Module ToolStrips
        ''' <summary>Removes and disposes every item of the strip.</summary>
        Friend Sub ClearItems(strip As ToolStrip)
            Dim old As New List(Of ToolStripItem)
            For Each item As ToolStripItem In strip.Items
                old.Add(item)
            Next
            strip.Items.Clear()
            For Each item In old
                item.Dispose()
            Next
        End Sub
    End Module

    ''' <summary>An empty edge of the form where a bar manager would dock its bars.</summary>
    Public Class BarDockControl
        Inherits Control
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonControlStyle
        [Default]
        MacOffice
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Hidden
    End Enum

    ''' <summary>
    ''' The ribbon as a ToolStrip docked at the top. Its items are made at EndInit: first a "File"
    ''' drop-down for the application menu (sub-items as sub-menus), then for each page the links
    ''' of its visible groups as buttons, groups parted by separators. Items shadows ToolStrip.Items
    ''' with the ribbon's bar items: cast to ToolStrip to reach the ToolStripItems.
    ''' </summary>
    Public Class RibbonControl
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Sub New()
            MyBase.New()
            Dock = DockStyle.Top
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Public Property ApplicationButtonDropDownControl As ApplicationMenu
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public Property Images As ImageList
        Public Shadows ReadOnly Property Items As New List(Of BarItem)
        Public Property MaxItemId As Integer
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public Property RibbonStyle As RibbonControlStyle
        Public Property ShowToolbarCustomizeItem As Boolean
        Public Property StatusBar As RibbonStatusBar
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        ''' <summary>Only held: the quick access toolbar is never shown.</summary>
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SuspendLayout()
            ClearItems(Me)
            Dim menu = ApplicationButtonDropDownControl
            If menu IsNot Nothing Then
                Dim button As New ToolStripDropDownButton("File") With {.Name = menu.Name, .Tag = menu}
                For Each link As BarItemLink In menu.ItemLinks
                    button.DropDownItems.Add(MakeMenuItem(link))
                Next
                MyBase.Items.Add(button)
            End If
            For Each page In Pages
                For Each group In page.Groups
                    If Not group.Visible Then Continue For
                    If MyBase.Items.Count > 0 Then MyBase.Items.Add(New ToolStripSeparator())
                    For Each link As BarItemLink In group.ItemLinks
                        Dim button As New ToolStripButton With {.TextImageRelation = TextImageRelation.ImageAboveText}
                        link.Item.Attach(button, link, Me, Images)
                        MyBase.Items.Add(button)
                    Next
                Next
            Next
            ResumeLayout()
        End Sub

        Private Function MakeMenuItem(link As BarItemLink) As ToolStripMenuItem
            Dim view As New ToolStripMenuItem()
            link.Item.Attach(view, link, Me, Images)
            Dim subItem = TryCast(link.Item, BarSubItem)
            If subItem IsNot Nothing Then
                For Each info In subItem.LinksPersistInfo
                    view.DropDownItems.Add(MakeMenuItem(New BarItemLink(info.Item)))
                Next
            End If
            Return view
        End Function
    End Class

    ''' <summary>The quick access toolbar's settings; it is not shown.</summary>
    Public Class RibbonQuickAccessToolbar
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property ShowCustomizeItem As Boolean
    End Class

    ''' <summary>The menu behind the ribbon's application button, shown by the ribbon.</summary>
    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Name As String
        Public Property Ribbon As RibbonControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RibbonPage
        Inherits Component

        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
        Public Property Name As String
        Public Property Text As String
    End Class

    Public Class RibbonPageGroup
        Inherits Component

        Public Property AllowTextClipping As Boolean = True
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Name As String
        Public Property ShowCaptionButton As Boolean = True
        Public Property Text As String
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>
    ''' A StatusStrip showing each linked item's caption as a label; items aligned Right are pushed
    ''' to the right edge.
    ''' </summary>
    Public Class RibbonStatusBar
        Inherits StatusStrip

        Public Sub New()
            ItemLinks.Changed = AddressOf Rebuild
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Ribbon As RibbonControl

        Private Sub Rebuild()
            ClearItems(Me)
            Dim pushedRight As Boolean = False
            For Each link In ItemLinks
                If link.Item.Alignment = BarItemLinkAlignment.Right AndAlso Not pushedRight Then
                    Items.Add(New ToolStripStatusLabel() With {.Spring = True})
                    pushedRight = True
                End If
                Dim label As New ToolStripStatusLabel()
                link.Item.Attach(label, link, Me, Nothing)
                Items.Add(label)
            Next
        End Sub
    End Class

End Namespace
