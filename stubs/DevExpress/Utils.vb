' Stand-in for DevExpress's WinForms controls: shared helpers (tooltips, appearance, look and feel,
' summary types) that the other stand-in controls and the program use.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    ''' <summary>A tooltip made of a title and text items; shown as their texts, one a line.</summary>
    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of BaseToolTipItem)

        Public Overrides Function ToString() As String
            Dim lines As New List(Of String)
            For Each item In Items
                If Not String.IsNullOrEmpty(item.Text) Then lines.Add(item.Text)
            Next
            Return String.Join(Environment.NewLine, lines)
        End Function
    End Class

    Public MustInherit Class BaseToolTipItem
        Public Property Text As String
    End Class

    Public Class ToolTipTitleItem
        Inherits BaseToolTipItem
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem

        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property Image As Image
        Public Property LeftIndent As Integer
    End Class

    ''' <summary>Colours and image a control is drawn with; Options says which of them apply.</summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property Image As Image
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseImage As Boolean
    End Class

    ''' <summary>Images of a bar manager, kept in the form's resources.</summary>
    Public Class ImageCollectionStreamer
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    ''' <summary>The application's skin: only held, standard Windows Forms drawing is used.</summary>
    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

    Public Class UserLookAndFeel
        Public Property SkinName As String
    End Class

End Namespace

Namespace DevExpress.Data

    Public Enum SummaryItemType
        None
        Count
    End Enum

End Namespace
