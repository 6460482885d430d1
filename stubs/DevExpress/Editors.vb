' Stand-in for DevExpress's WinForms controls: a plain panel, a split container and the
' repository items a ribbon keeps for in-place editors.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    ''' <summary>A Panel; Appearance.BackColor applies (at EndInit) when Options.UseBackColor is set.</summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
        End Sub
    End Class

    ''' <summary>A SplitContainer whose first panel keeps its width (SplitterPosition) on resize.</summary>
    Public Class SplitContainerControl
        Inherits SplitContainer
        Implements ISupportInitialize

        Private _position As Integer

        Public Sub New()
            FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        End Sub

        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                _position = value
                ApplyPosition()
            End Set
        End Property

        ''' <summary>Moves the splitter to SplitterPosition once the control is wide enough for it.</summary>
        Private Sub ApplyPosition()
            If _position > Panel1MinSize AndAlso _position < Width - Panel2MinSize - SplitterWidth Then
                SplitterDistance = _position
            End If
        End Sub

        Private Sub InitBegin() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub InitEnd() Implements ISupportInitialize.EndInit
            ApplyPosition()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component

        Public Property Name As String
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItem
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
