' Stand-in for DevExpress's WinForms controls: the navigation bar as a vertical ToolStrip, each
' visible group a bold caption label followed by its items as buttons.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar

    ''' <summary>
    ''' The bar, built at EndInit. Each item's button has the item's Name and the item as Tag; a
    ''' click raises the item's LinkClicked, but only while the bar is Enabled. Items shadows
    ''' ToolStrip.Items with the bar's NavBarItems: cast to ToolStrip to reach the ToolStripItems.
    ''' </summary>
    Public Class NavBarControl
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Sub New()
            MyBase.New()
            LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Public Property ActiveGroup As NavBarGroup
        Public ReadOnly Property Groups As New List(Of NavBarGroup)
        Public Shadows ReadOnly Property Items As New List(Of NavBarItem)
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions
        Public Property SmallImages As ImageList

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SuspendLayout()
            Dim old As New List(Of ToolStripItem)
            For Each view As ToolStripItem In MyBase.Items
                old.Add(view)
            Next
            MyBase.Items.Clear()
            For Each view In old
                view.Dispose()
            Next
            For Each group In Groups
                If Not group.Visible Then Continue For
                Dim header As New ToolStripLabel(group.Caption, SmallImage(group.SmallImageIndex)) With {
                    .Name = group.Name, .Tag = group, .Font = New Font(Font, FontStyle.Bold),
                    .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft}
                MyBase.Items.Add(header)
                For Each link In group.ItemLinks
                    Dim item = link.Item
                    Dim button As New ToolStripButton(item.Caption, SmallImage(item.SmallImageIndex)) With {
                        .Name = item.Name, .Tag = item, .TextAlign = ContentAlignment.MiddleLeft,
                        .ImageAlign = ContentAlignment.MiddleLeft, .Margin = New Padding(12, 1, 0, 1)}
                    If item.SuperTip IsNot Nothing Then button.ToolTipText = item.SuperTip.ToString()
                    Dim clicked = link
                    AddHandler button.Click, Sub() If Enabled Then clicked.Item.OnLinkClicked(clicked)
                    MyBase.Items.Add(button)
                Next
            Next
            ResumeLayout()
        End Sub

        ''' <summary>Lays the items out again: Mono stacks items added before the bar had a parent side by side.</summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            PerformLayout()
        End Sub

        Private Function SmallImage(index As Integer) As Image
            If SmallImages Is Nothing OrElse index < 0 OrElse index >= SmallImages.Images.Count Then Return Nothing
            Return SmallImages.Images(index)
        End Function
    End Class

    Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer
    End Class

    Public Class NavBarGroup
        Inherits Component

        Public Property Caption As String
        Public Property Expanded As Boolean
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)
        Public Property Name As String
        Public Property SmallImageIndex As Integer = -1
        Public Property Visible As Boolean = True
    End Class

    Public Class NavBarItem
        Inherits Component

        Public Property Caption As String
        Public Property Name As String
        Public Property SmallImageIndex As Integer = -1
        Public Property SuperTip As SuperToolTip

        Public Event LinkClicked(sender As Object, e As NavBarLinkEventArgs)

        Friend Sub OnLinkClicked(link As NavBarItemLink)
            RaiseEvent LinkClicked(Me, New NavBarLinkEventArgs(link))
        End Sub
    End Class

    Public Class NavBarItemLink
        Public Sub New(item As NavBarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As NavBarItem
    End Class

    Public Class NavBarLinkEventArgs
        Inherits EventArgs

        Public Sub New(link As NavBarItemLink)
            Me.Link = link
        End Sub

        Public ReadOnly Property Link As NavBarItemLink
    End Class

End Namespace
