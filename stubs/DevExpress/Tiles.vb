' Stand-in for DevExpress's WinForms controls: a tile control showing its groups side by side,
' each as a caption Label over its tiles (a Label per tile, holding its elements' texts).
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.XtraEditors

    Public Class TileControl
        Inherits Panel

        Friend Const TileSize As Integer = 120, Gap As Integer = 8, Indent As Integer = 12

        Public ReadOnly Property Groups As New TileCollection(Of TileGroup)(AddressOf GroupAdded)
        Public ReadOnly Property LookAndFeel As New TileLookAndFeel()
        Public Property MaxId As Integer
        Private ReadOnly labelFont As New Font(SystemFonts.DefaultFont.FontFamily, 10)

        Public Sub New()
            AutoScroll = True
            BackColor = Color.White
        End Sub

        Private Sub GroupAdded(group As TileGroup)
            group.Control = Me
            RefreshTiles()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            RefreshTiles()
        End Sub

        ''' <summary>Rebuilds the labels; changes made before the handle exists wait for it.</summary>
        Friend Sub RefreshTiles()
            If Not IsHandleCreated Then Return
            SuspendLayout()
            While Controls.Count > 0
                Controls(0).Dispose()
            End While
            Dim x As Integer = Indent
            Dim rowWidth As Integer = 2 * TileSize + Gap
            For Each group As TileGroup In Groups
                Dim caption As New Label With {.Text = group.Text, .Name = group.Name, .AutoSize = False,
                    .Location = New Point(x, Indent), .Size = New Size(rowWidth, 20), .Font = labelFont}
                Controls.Add(caption)
                ' Tiles fill rows two small or one large wide, a new column once the height runs out.
                Dim top As Integer = Indent + 24
                Dim colX As Integer = x, cx As Integer = 0, y As Integer = top
                For Each item As TileItem In group.Items
                    Dim w As Integer = If(item.IsLarge, rowWidth, TileSize)
                    If cx > 0 AndAlso cx + w > rowWidth Then cx = 0 : y += TileSize + Gap
                    If y > top AndAlso y + TileSize > ClientSize.Height - Indent Then colX += rowWidth + Gap : y = top : cx = 0
                    Dim texts As New List(Of String)
                    For Each el As TileItemElement In item.Elements
                        texts.Add(el.Text)
                    Next
                    Controls.Add(New Label With {.Text = String.Join(Environment.NewLine, texts), .Name = item.Name, .Tag = item,
                        .AutoSize = False, .Location = New Point(colX + cx, y), .Size = New Size(w, TileSize),
                        .BackColor = Color.FromArgb(0, 114, 198), .ForeColor = Color.White, .Padding = New Padding(6),
                        .Font = labelFont, .TextAlign = ContentAlignment.BottomLeft})
                    cx += w + Gap
                Next
                x = colX + rowWidth + Indent * 2
            Next
            ResumeLayout()
        End Sub
    End Class

    Public Class TileLookAndFeel
        Public Property SkinName As String
    End Class

    ''' <summary>A control's groups, a group's items or an item's elements: each one added is handed to the owner.</summary>
    Public Class TileCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly added As Action(Of T)

        Friend Sub New(added As Action(Of T))
            Me.added = added
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            added(item)
        End Sub
    End Class

    Public Class TileGroup
        Inherits Component

        Private _text As String
        Friend Control As TileControl

        Public ReadOnly Property Items As New TileCollection(Of TileItem)(AddressOf ItemAdded)
        Public Property Name As String

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Control IsNot Nothing Then Control.RefreshTiles()
        End Sub

        Private Sub ItemAdded(item As TileItem)
            item.Group = Me
            Changed()
        End Sub
    End Class

    Public Class TileItem
        Inherits Component

        Private _isLarge As Boolean
        Friend Group As TileGroup

        Public ReadOnly Property Elements As New TileCollection(Of TileItemElement)(AddressOf ElementAdded)
        Public Property Name As String

        Public Property IsLarge As Boolean
            Get
                Return _isLarge
            End Get
            Set(value As Boolean)
                _isLarge = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Group IsNot Nothing Then Group.Changed()
        End Sub

        Private Sub ElementAdded(element As TileItemElement)
            element.Item = Me
            Changed()
        End Sub
    End Class

    Public Class TileItemElement
        Private _text As String
        Friend Item As TileItem

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If Item IsNot Nothing Then Item.Changed()
            End Set
        End Property
    End Class
End Namespace
