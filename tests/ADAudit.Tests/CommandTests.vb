Imports System.IO
Imports NPOI.HSSF.UserModel

''' <summary>Ribbon and application menu commands.</summary>
Public Class CommandTests
    Private Shared Function NewPath(ByVal extension As String) As String
        Return Path.Combine(Path.GetTempPath(), "adaudit-" & Guid.NewGuid().ToString("N") & extension)
    End Function

    Private Shared Sub Click(ByVal form As frmMain, ByVal item As DevExpress.XtraBars.BarItem)
        FindItem(form.RibbonControl1, item.Name).PerformClick()
    End Sub

    <Fact>
    Public Sub ExportToExcelWritesEveryRowAndCancelWritesNothing()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_LogonScript)
                   Dim file = NewPath(".xls")
                   AnswerFileDialog(form.SaveFileDialog1, file)
                   Click(form, form.btnExport2Excel)
                   Using stream = IO.File.OpenRead(file)
                       Dim sheet = New HSSFWorkbook(stream).GetSheetAt(0)
                       Assert.Equal("Name", sheet.GetRow(0).GetCell(0).StringCellValue)
                       Assert.Equal(6, sheet.LastRowNum)
                       Dim names = Enumerable.Range(1, 6).Select(Function(r) sheet.GetRow(r).GetCell(0).StringCellValue)
                       Assert.Contains("jsmith", names)
                   End Using
                   IO.File.Delete(file)
                   AnswerFileDialog(form.SaveFileDialog1, Nothing)
                   Click(form, form.btnExport2Excel)
                   Assert.False(IO.File.Exists(file))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportToHtmlWritesATableOfTheGrid()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_DisabledAccounts)
                   Dim file = NewPath(".html")
                   AnswerFileDialog(form.SaveFileDialog1, file)
                   Click(form, form.btnExport2HTML)
                   Dim html = IO.File.ReadAllText(file)
                   Assert.Contains("Root OU", html)
                   Assert.Contains("mjones", html)
                   Assert.DoesNotContain("jsmith", html)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportToPdfWritesTheGridsRows()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmComputerO_DisabledAccounts)
                   Dim file = NewPath(".pdf")
                   AnswerFileDialog(form.SaveFileDialog1, file)
                   Click(form, form.btnExport2PDF)
                   Dim pdftotext = Process.Start(New ProcessStartInfo("pdftotext", """" & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                   Dim text = pdftotext.StandardOutput.ReadToEnd()
                   pdftotext.WaitForExit()
                   Assert.Contains("SRV01", text)
                   Assert.Contains("Retired file server", text)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheGrid()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_DisabledAccounts)
                   Dim previewed As Drawing.Printing.PrintDocument = Nothing
                   WhenOpen(Of PrintPreviewDialog)(Sub(dialog)
                                                       previewed = dialog.Document
                                                       dialog.Close()
                                                   End Sub)
                   Click(form, form.btnPrintPreview)
                   Assert.NotNull(previewed)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblysProductAndVersion()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim lines As String() = Nothing
                   WhenOpen(Of frmAbout)(Sub(dialog)
                                             lines = {dialog.lblProductName.Text, dialog.lblVersion.Text, dialog.lblCompanyName.Text}
                                             dialog.btnOK.PerformClick()
                                         End Sub)
                   Click(form, form.mnuAbout)
                   Assert.Equal({"Ixvivex's AD Audit", "Version 1.0.0.0", "Ixvivex"}, lines)
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterLicenseOpensTheLicenceDialog()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim title As String = Nothing
                   WhenOpen(Of frmLicense)(Sub(dialog)
                                               title = dialog.QlmExpressLicenseValidationControl1.QlmLogoText
                                               dialog.Close()
                                           End Sub)
                   Click(form, form.BarButtonItem5)
                   Assert.Equal("Ixvivex's License Activation Form", title)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim closed As Boolean = False
                   AddHandler form.FormClosed, Sub() closed = True
                   Click(form, form.mnuExit)
                   PumpUntil(Function() closed)
               End Sub)
    End Sub

    <Fact>
    Public Sub OverviewOpensTheDashboardWithItsTiles()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim texts As New List(Of String)
                   WhenOpen(Of frmDashboard)(Sub(dialog)
                                                 Dim collect As Action(Of Control) = Sub(c)
                                                                                         texts.Add(c.Text)
                                                                                         For Each child As Control In c.Controls
                                                                                             collect(child)
                                                                                         Next
                                                                                     End Sub
                                                 collect(dialog.TileControl1)
                                                 dialog.Close()
                                             End Sub)
                   ' The designer hides btnOverview's ribbon group, so no button shows it: raise its ItemClick.
                   Dim itemClick = GetType(DevExpress.XtraBars.BarItem).GetField("ItemClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   DirectCast(itemClick.GetValue(form.btnOverview), [Delegate]).DynamicInvoke(form.btnOverview, New DevExpress.XtraBars.ItemClickEventArgs(form.btnOverview, Nothing))
                   Assert.Contains("Locked Accounts", texts)
                   Assert.Contains("Disabled Computers", texts)
               End Sub)
    End Sub
End Class
