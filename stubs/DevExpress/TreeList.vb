' Stand-in for DevExpress's WinForms controls: the tree list as a TreeView whose nodes show the
' first value they were appended with and, as their image, StateImageList's image StateImageIndex.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum ShowButtonModeEnum
        [Default]
    End Enum

    ''' <summary>
    ''' A TreeView. FocusedNode is the selected node; a change of it, by code or by the user, raises
    ''' FocusedNodeChanged and then SelectionChanged, once.
    ''' </summary>
    Public Class TreeList
        Inherits TreeView
        Implements ISupportInitialize

        Private lastFocused As TreeListNode

        Public Sub New()
            HideSelection = False
        End Sub

        Public ReadOnly Property Appearance As New TreeListAppearanceCollection
        Public ReadOnly Property Columns As New TreeListColumnCollection
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsFind As New TreeListOptionsFind
        Public ReadOnly Property OptionsMenu As New TreeListOptionsMenu
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public Property ShowButtonMode As ShowButtonModeEnum

        ''' <summary>The images nodes show, picked by each node's StateImageIndex.</summary>
        Public Shadows Property StateImageList As ImageList
            Get
                Return ImageList
            End Get
            Set(value As ImageList)
                ImageList = value
            End Set
        End Property

        Public Event FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs)
        Public Event SelectionChanged(sender As Object, e As EventArgs)

        Public Property FocusedNode As TreeListNode
            Get
                Return TryCast(SelectedNode, TreeListNode)
            End Get
            Set(value As TreeListNode)
                SelectedNode = value
                CheckFocusedNode()
            End Set
        End Property

        Public Function AppendNode(values As Object(), parentNode As TreeListNode) As TreeListNode
            Return AppendNode(values, parentNode, Nothing)
        End Function

        ''' <summary>Adds a node showing values(0) under parentNode, or as a root when it is Nothing.</summary>
        Public Function AppendNode(values As Object(), parentNode As TreeListNode, tag As Object) As TreeListNode
            Dim node As New TreeListNode With {.Tag = tag}
            If values IsNot Nothing AndAlso values.Length > 0 Then node.Text = Convert.ToString(values(0))
            If parentNode Is Nothing Then Nodes.Add(node) Else parentNode.Nodes.Add(node)
            Return node
        End Function

        Public Sub BeginUnboundLoad()
            BeginUpdate()
        End Sub

        Public Sub EndUnboundLoad()
            EndUpdate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            CheckFocusedNode()
        End Sub

        Private Sub CheckFocusedNode()
            Dim node = FocusedNode
            If node Is lastFocused Then Return
            lastFocused = node
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(node))
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs

        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As TreeListNode
    End Class

    ''' <summary>A column of the tree list; the TreeView shows none, so it is only held.</summary>
    Public Class TreeListColumn
        Public Property Caption As String
        Public Property VisibleIndex As Integer = -1
    End Class

    Public Class TreeListColumnCollection
        Inherits Collection(Of TreeListColumn)

        Public Overloads Function Add() As TreeListColumn
            Dim column As New TreeListColumn
            Add(column)
            Return column
        End Function
    End Class

    Public Class TreeListAppearanceCollection
        Public ReadOnly Property SelectedRow As New AppearanceObject
    End Class

    Public Class TreeListOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class TreeListOptionsFind
        Public Property ShowClearButton As Boolean = True
    End Class

    Public Class TreeListOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property ShowAutoFilterRowItem As Boolean = True
    End Class

    Public Class TreeListOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property UseIndicatorForSelection As Boolean
    End Class

    Public Class TreeListOptionsView
        Public Property ShowColumns As Boolean = True
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowVertLines As Boolean = True
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes

    ''' <summary>A TreeNode; StateImageIndex picks its image from the tree list's StateImageList.</summary>
    Public Class TreeListNode
        Inherits TreeNode

        Public Shadows Property StateImageIndex As Integer
            Get
                Return ImageIndex
            End Get
            Set(value As Integer)
                ImageIndex = value
                SelectedImageIndex = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property
    End Class

End Namespace
