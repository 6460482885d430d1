' Stand-in for DevExpress's WinForms controls: the tab control as a TabControl whose pages can be
' hidden (taken off the tab strip) and shown again in their original place.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.XtraTab

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        ''' <summary>Every page ever added, in the order added, hidden ones included.</summary>
        Private ReadOnly allPages As New List(Of XtraTabPage)

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                SelectedTab = value
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim page = TryCast(e.Control, XtraTabPage)
            If page IsNot Nothing AndAlso Not allPages.Contains(page) Then
                allPages.Add(page)
                page.Owner = Me
            End If
        End Sub

        ''' <summary>Takes hidden pages off the strip and puts shown ones back in their original order.</summary>
        Friend Sub UpdatePages()
            Dim position As Integer = 0
            For Each page In allPages
                Dim shown As Boolean = TabPages.Contains(page)
                If page.PageVisible Then
                    If Not shown Then TabPages.Insert(position, page)
                    position += 1
                ElseIf shown Then
                    TabPages.Remove(page)
                End If
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class XtraTabPage
        Inherits TabPage

        Private _pageVisible As Boolean = True
        Friend Owner As XtraTabControl

        ''' <summary>Held only: the tab shows its text.</summary>
        Public Property Image As Image

        Public Property PageVisible As Boolean
            Get
                Return _pageVisible
            End Get
            Set(value As Boolean)
                If value = _pageVisible Then Return
                _pageVisible = value
                If Owner IsNot Nothing Then Owner.UpdatePages()
            End Set
        End Property
    End Class

End Namespace
