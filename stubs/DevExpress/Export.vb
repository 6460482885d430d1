' Stand-in for DevExpress's WinForms controls: the grid view's exports to .xls, .html and .pdf.
' The .xls is written with NPOI (HSSF), the .pdf with PDFsharp, the .html by hand.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace DevExpress.XtraGrid.Views.Grid

    Partial Public Class GridView

        ''' <summary>The visible columns' captions, then every shown row's values as text (Nothing as "").</summary>
        Friend Function GetExportTable() As List(Of String())
            Dim fields As New List(Of String)
            Dim header As New List(Of String)
            For Each col As Object In Columns
                If col.Visible Then
                    fields.Add(col.FieldName)
                    header.Add(If(String.IsNullOrEmpty(col.Caption), col.FieldName, col.Caption))
                End If
            Next
            Dim table As New List(Of String()) From {header.ToArray()}
            For r As Integer = 0 To RowCount - 1
                Dim cells(fields.Count - 1) As String
                For c As Integer = 0 To fields.Count - 1
                    Dim v As Object = GetRowCellValue(r, fields(c))
                    cells(c) = If(v Is Nothing OrElse TypeOf v Is DBNull, "", Convert.ToString(v))
                Next
                table.Add(cells)
            Next
            Return table
        End Function

        Public Sub ExportToXls(filePath As String)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet("Sheet1")
            Dim table As List(Of String()) = GetExportTable()
            For r As Integer = 0 To table.Count - 1
                Dim row As NPOI.SS.UserModel.IRow = sheet.CreateRow(r)
                For c As Integer = 0 To table(r).Length - 1
                    row.CreateCell(c).SetCellValue(table(r)(c))
                Next
            Next
            Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write)
                book.Write(fs)
            End Using
            book.Close()
        End Sub

        Public Sub ExportToHtml(filePath As String)
            Dim table As List(Of String()) = GetExportTable()
            Dim sb As New StringBuilder()
            sb.AppendLine("<!DOCTYPE html>")
            sb.AppendLine("<html><head><meta charset=""utf-8""><title>Export</title></head><body>")
            sb.AppendLine("<table border=""1"" cellspacing=""0"" cellpadding=""3"">")
            For r As Integer = 0 To table.Count - 1
                Dim tag As String = If(r = 0, "th", "td")
                sb.Append("<tr>")
                For Each cell As String In table(r)
                    sb.Append("<" & tag & ">" & System.Net.WebUtility.HtmlEncode(cell) & "</" & tag & ">")
                Next
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            File.WriteAllText(filePath, sb.ToString(), New UTF8Encoding(False))
        End Sub

        Public Sub ExportToPdf(filePath As String)
            ExportFontResolver.Install()
            Dim table As List(Of String()) = GetExportTable()
            Dim font As New XFont("Arial", 8)
            Dim bold As New XFont("Arial", 8, XFontStyleEx.Bold)
            Const margin As Double = 36, rowH As Double = 14, pad As Double = 3
            Dim doc As New PdfDocument()
            Dim page As PdfPage = Nothing
            Dim gfx As XGraphics = Nothing
            Dim widths() As Double = Nothing
            Dim y As Double = 0
            For r As Integer = 0 To table.Count - 1
                If page Is Nothing OrElse y + rowH > page.Height.Point - margin Then
                    If gfx IsNot Nothing Then gfx.Dispose()
                    page = doc.AddPage()
                    page.Orientation = PdfSharp.PageOrientation.Landscape
                    gfx = XGraphics.FromPdfPage(page)
                    If widths Is Nothing Then widths = ColumnWidths(gfx, table, font, bold, page.Width.Point - 2 * margin)
                    y = margin
                    If r > 0 Then DrawPdfRow(gfx, table(0), widths, bold, margin, y, rowH, pad, True) : y += rowH
                End If
                DrawPdfRow(gfx, table(r), widths, If(r = 0, bold, font), margin, y, rowH, pad, r = 0)
                y += rowH
            Next
            If gfx IsNot Nothing Then gfx.Dispose()
            doc.Save(filePath)
            doc.Close()
        End Sub

        ''' <summary>Widths proportional to each column's widest text, scaled down to fit the page.</summary>
        Private Shared Function ColumnWidths(gfx As XGraphics, table As List(Of String()), font As XFont, bold As XFont, avail As Double) As Double()
            Dim n As Integer = table(0).Length
            Dim w(Math.Max(n, 1) - 1) As Double
            For r As Integer = 0 To table.Count - 1
                For c As Integer = 0 To n - 1
                    w(c) = Math.Max(w(c), Math.Min(gfx.MeasureString(table(r)(c), If(r = 0, bold, font)).Width + 8, 300))
                Next
            Next
            Dim total As Double = 0
            For Each x As Double In w : total += x : Next
            If total > avail Then
                For c As Integer = 0 To n - 1 : w(c) = w(c) * avail / total : Next
            End If
            Return w
        End Function

        Private Shared Sub DrawPdfRow(gfx As XGraphics, cells() As String, widths() As Double, font As XFont, x As Double, y As Double, h As Double, pad As Double, header As Boolean)
            For c As Integer = 0 To cells.Length - 1
                Dim rect As New XRect(x, y, widths(c), h)
                If header Then gfx.DrawRectangle(XBrushes.LightGray, rect)
                gfx.DrawRectangle(XPens.Gray, rect)
                Dim text As String = cells(c)
                ' Cut the text to the cell's width rather than let it run into the next cell.
                While text.Length > 0 AndAlso gfx.MeasureString(text, font).Width > widths(c) - 2 * pad
                    text = text.Substring(0, text.Length - 1)
                End While
                gfx.DrawString(text, font, XBrushes.Black, New XRect(x + pad, y, widths(c) - 2 * pad, h), XStringFormats.CenterLeft)
                x += widths(c)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' PDFsharp's core build finds no fonts on Linux by itself: every family is served from a
    ''' regular and a bold TrueType file, Arial on Windows, DejaVu Sans (fonts-dejavu-core) elsewhere.
    ''' </summary>
    Friend Class ExportFontResolver
        Implements IFontResolver

        Private Shared ReadOnly Candidates()() As String = {
            New String() {"C:\Windows\Fonts\arial.ttf", "C:\Windows\Fonts\arialbd.ttf"},
            New String() {"/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf", "/usr/share/fonts/truetype/dejavu/DejaVuSans-Bold.ttf"},
            New String() {"/usr/share/fonts/truetype/liberation/LiberationSans-Regular.ttf", "/usr/share/fonts/truetype/liberation/LiberationSans-Bold.ttf"}}
        Private ReadOnly files() As String

        Private Sub New(files() As String)
            Me.files = files
        End Sub

        Friend Shared Sub Install()
            If GlobalFontSettings.FontResolver IsNot Nothing Then Return
            For Each pair As String() In Candidates
                If File.Exists(pair(0)) Then
                    GlobalFontSettings.FontResolver = New ExportFontResolver(New String() {pair(0), If(File.Exists(pair(1)), pair(1), pair(0))})
                    Return
                End If
            Next
            Throw New FileNotFoundException("No TrueType font for the PDF export (install fonts-dejavu-core).")
        End Sub

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(isBold, "export-bold", "export-regular"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(If(faceName = "export-bold", files(1), files(0)))
        End Function
    End Class
End Namespace
