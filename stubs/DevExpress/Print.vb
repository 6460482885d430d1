' Stand-in for DevExpress's WinForms controls: the printing system and the link that previews a
' grid (as a table) or any other control (as its image) in a standard PrintPreviewDialog.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraPrinting

    Public Class PrintingSystem
        Inherits Component

        Public ReadOnly Property Links As New LinkCollection(Me)
    End Class

    Public Class LinkCollection
        Inherits Collection(Of PrintableComponentLink)

        Private ReadOnly owner As PrintingSystem

        Friend Sub New(owner As PrintingSystem)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As PrintableComponentLink)
            MyBase.InsertItem(index, item)
            item.PrintingSystem = owner
        End Sub
    End Class

    Public Class PrintableComponentLink
        Inherits Component

        Public Property Component As IComponent
        Public Property PrintingSystem As PrintingSystem

        ' What is printed, and the paging state of the run in progress.
        Private table As List(Of String())
        Private image As Bitmap
        Private nextRow As Integer
        ' The page list of Mono's preview control, filled here when no printer is installed.
        Private previewPages As IList

        Public Sub ShowPreviewDialog()
            Using doc As New PrintDocument(), dlg As New PrintPreviewDialog()
                AddHandler doc.BeginPrint, AddressOf BeginPrint
                AddHandler doc.PrintPage, AddressOf PrintPage
                If Not doc.PrinterSettings.IsValid Then previewPages = MonoPreviewPages(dlg.PrintPreviewControl)
                dlg.Document = doc
                Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
                dlg.StartPosition = FormStartPosition.CenterScreen
                dlg.Size = New Size(area.Width * 4 \ 5, area.Height * 9 \ 10)
                dlg.ShowDialog()
            End Using
            If image IsNot Nothing Then image.Dispose() : image = Nothing
        End Sub

        ''' <summary>
        ''' Mono's preview runs PrintDocument.Print, which reads the paper size from printer settings that
        ''' throw when CUPS lists no printer. Its control keeps the pages it shows in the list returned
        ''' here (Nothing elsewhere); BeginPrint then draws the pages into it and cancels that run.
        ''' </summary>
        Private Shared Function MonoPreviewPages(preview As PrintPreviewControl) As IList
            Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim controllerField As FieldInfo = GetType(PrintPreviewControl).GetField("controller", flags)
            Dim pagesField As FieldInfo = GetType(PreviewPrintController).GetField("pageInfoList", flags)
            If controllerField Is Nothing OrElse pagesField Is Nothing Then Return Nothing
            Return TryCast(pagesField.GetValue(controllerField.GetValue(preview)), IList)
        End Function

        ''' <summary>A control with a GridView as its MainView prints as a table; any other control as its image.</summary>
        Private Sub BeginPrint(sender As Object, e As PrintEventArgs)
            nextRow = 1
            table = Nothing
            Dim view As GridView = Nothing
            If Component IsNot Nothing Then
                Try
                    Dim comp As Object = Component
                    view = TryCast(comp.MainView, GridView)
                Catch ex As MissingMemberException
                End Try
            End If
            If view IsNot Nothing Then
                table = view.GetExportTable()
            ElseIf image Is Nothing AndAlso TypeOf Component Is Control Then
                Dim ctl As Control = DirectCast(Component, Control)
                image = New Bitmap(Math.Max(ctl.Width, 1), Math.Max(ctl.Height, 1))
                Using g As Graphics = Graphics.FromImage(image)
                    ControlPainter.PaintAll(ctl, g)
                End Using
            End If
            If previewPages IsNot Nothing Then
                ' A4 with one-inch margins, in hundredths of an inch, drawn at one pixel each.
                Dim page As New Rectangle(0, 0, 827, 1169)
                Dim margins As Rectangle = Rectangle.Inflate(page, -100, -100)
                previewPages.Clear()
                Dim more As Boolean
                Do
                    Dim bmp As New Bitmap(page.Width, page.Height)
                    bmp.SetResolution(100, 100)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        Dim args As New PrintPageEventArgs(g, margins, page, DirectCast(sender, PrintDocument).DefaultPageSettings)
                        PrintPage(sender, args)
                        more = args.HasMorePages
                    End Using
                    previewPages.Add(New PreviewPageInfo(bmp, page.Size))
                Loop While more
                e.Cancel = True
            End If
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim bounds As Rectangle = e.MarginBounds
            If table IsNot Nothing Then
                PrintTablePage(e.Graphics, bounds)
                e.HasMorePages = nextRow < table.Count
            ElseIf image IsNot Nothing Then
                Dim scale As Double = Math.Min(1.0, Math.Min(bounds.Width / image.Width, bounds.Height / image.Height))
                e.Graphics.DrawImage(image, bounds.X, bounds.Y, CInt(image.Width * scale), CInt(image.Height * scale))
            End If
        End Sub

        ''' <summary>The header row, then as many rows from nextRow as fit the page.</summary>
        Private Sub PrintTablePage(g As Graphics, bounds As Rectangle)
            Using font As New Font(FontFamily.GenericSansSerif, 8), bold As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Bold),
                  fmt As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter, .LineAlignment = StringAlignment.Center}
                Dim n As Integer = table(0).Length
                Dim widths(Math.Max(n, 1) - 1) As Single
                Dim total As Single = 0
                For Each cells As String() In table
                    For c As Integer = 0 To n - 1
                        widths(c) = Math.Max(widths(c), Math.Min(g.MeasureString(cells(c), bold).Width + 6, 300))
                    Next
                Next
                For Each w As Single In widths : total += w : Next
                If total > bounds.Width Then
                    For c As Integer = 0 To n - 1 : widths(c) = widths(c) * bounds.Width / total : Next
                End If
                Dim rowH As Single = font.GetHeight(g) + 4
                Dim y As Single = bounds.Top
                Dim first As Boolean = True
                Do
                    Dim cells() As String = If(first, table(0), table(nextRow))
                    Dim x As Single = bounds.Left
                    For c As Integer = 0 To n - 1
                        Dim rect As New RectangleF(x, y, widths(c), rowH)
                        If first Then g.FillRectangle(Brushes.LightGray, rect)
                        g.DrawRectangle(Pens.Gray, rect.X, rect.Y, rect.Width, rect.Height)
                        g.DrawString(cells(c), If(first, bold, font), Brushes.Black, New RectangleF(x + 2, y, widths(c) - 4, rowH), fmt)
                        x += widths(c)
                    Next
                    y += rowH
                    If first Then first = False Else nextRow += 1
                Loop While nextRow < table.Count AndAlso y + rowH <= bounds.Bottom
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Paints a control and its children into a Graphics, as DrawToBitmap does on .NET; Mono's
    ''' DrawToBitmap leaves the children out. A Control only so that it may call InvokePaint.
    ''' </summary>
    Friend Class ControlPainter
        Inherits Control

        Private Shared ReadOnly instance As New ControlPainter()

        Friend Shared Sub PaintAll(ctl As Control, g As Graphics)
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.IntersectClip(New Rectangle(Point.Empty, ctl.Size))
            Dim e As New PaintEventArgs(g, New Rectangle(Point.Empty, ctl.Size))
            instance.InvokePaintBackground(ctl, e)
            instance.InvokePaint(ctl, e)
            For i As Integer = ctl.Controls.Count - 1 To 0 Step -1
                Dim child As Control = ctl.Controls(i)
                If child.Visible Then
                    Dim inner As Drawing2D.GraphicsState = g.Save()
                    g.TranslateTransform(child.Left, child.Top)
                    PaintAll(child, g)
                    g.Restore(inner)
                End If
            Next
            g.Restore(state)
        End Sub
    End Class
End Namespace
