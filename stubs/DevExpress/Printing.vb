' Stand-in for DevExpress's WinForms controls: the print preview's bar manager, which only holds
' what the designer sets (the preview uses a standard PrintPreviewDialog).
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraBars

Namespace DevExpress.XtraPrinting.Preview

    Public Class PrintBarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public Property Form As Control
        Public Property ImageStream As ImageCollectionStreamer
        Public Property MaxItemId As Integer
        Public Property PreviewBar As Object
        Public Property TransparentEditors As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
