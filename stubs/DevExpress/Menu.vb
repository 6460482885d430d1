' Stand-in for DevExpress's WinForms controls: the menu items that a control's popup menu is built from.
' The scheduler (Scheduler.vb) turns them into a System.Windows.Forms.ContextMenuStrip when it shows them.
Imports System
Imports System.Collections.ObjectModel

Namespace DevExpress.Utils.Menu

    ''' <summary>One menu command: a caption and what runs when it is clicked.</summary>
    Public Class DXMenuItem
        Private clickHandler As EventHandler

        Public Sub New()
            Me.New("", Nothing)
        End Sub

        Public Sub New(caption As String)
            Me.New(caption, Nothing)
        End Sub

        Public Sub New(caption As String, click As EventHandler)
            Me.Caption = caption
            Me.Enabled = True
            Me.Visible = True
            clickHandler = click
        End Sub

        Public Property Caption As String
        Public Property Enabled As Boolean
        Public Property Visible As Boolean

        ''' <summary>The handler given to the constructor runs first, then the ones added to Click.</summary>
        Public Custom Event Click As EventHandler
            AddHandler(value As EventHandler)
                clickHandler = CType([Delegate].Combine(clickHandler, value), EventHandler)
            End AddHandler
            RemoveHandler(value As EventHandler)
                clickHandler = CType([Delegate].Remove(clickHandler, value), EventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                If clickHandler IsNot Nothing Then clickHandler.Invoke(sender, e)
            End RaiseEvent
        End Event

        ''' <summary>Runs the item's click handlers with the item as sender, as a click on it does.</summary>
        Protected Friend Overridable Sub OnClick()
            If Enabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A menu item that holds other items; a popup menu is one of these.</summary>
    Public Class DXSubMenuItem
        Inherits DXMenuItem

        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(caption As String)
            MyBase.New(caption)
            Items = New DXMenuItemCollection()
        End Sub

        Public ReadOnly Property Items As DXMenuItemCollection
    End Class

    ''' <summary>The items of a DXSubMenuItem, in the order they are shown.</summary>
    Public Class DXMenuItemCollection
        Inherits Collection(Of DXMenuItem)
    End Class

End Namespace
