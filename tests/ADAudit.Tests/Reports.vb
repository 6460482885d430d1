Imports DevExpress.XtraNavBar

''' <summary>Starts a report the way a user does and waits until the main window is usable again.</summary>
Friend Module Reports
    Public Const Sales As String = "ldap://localhost/ou=Sales,dc=corp,dc=example"

    ''' <summary>A main form as the program makes it, with its handle but not shown (Load holds the licence check).</summary>
    Public Function NewMainForm() As frmMain
        strLastSelectedOU = ""
        Dim form As New frmMain()
        form.CreateControl()
        Dim handle As IntPtr = form.Handle
        Return form
    End Function

    Public Sub RunReport(ByVal form As frmMain, ByVal item As NavBarItem, Optional ByVal seconds As Integer = 30)
        FindItem(form.NavBarControl1, item.Name).PerformClick()
        Assert.False(form.NavBarControl1.Enabled)
        PumpUntil(Function() form.NavBarControl1.Enabled, seconds)
        Assert.True(form.gcReports.Enabled)
        Assert.Empty(Application.OpenForms.OfType(Of WaitForm1))
    End Sub

    Public Function Cells(ByVal form As frmMain, ByVal field As String) As List(Of String)
        Return Enumerable.Range(0, form.gvReports.RowCount).Select(Function(i) CStr(form.gvReports.GetRowCellValue(i, field))).ToList()
    End Function

    Public Function Cell(ByVal form As frmMain, ByVal name As String, ByVal field As String) As Object
        Return form.gvReports.GetRowCellValue(Cells(form, "Name").IndexOf(name), field)
    End Function

    ''' <summary>The Name column's rows, sorted, after checking that the footer counts them.</summary>
    Public Function Names(ByVal form As frmMain) As String()
        Dim result As String() = Cells(form, "Name").OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
        Assert.Equal(result.Length, CInt(form.gvReports.Columns("Name").SummaryItem.SummaryValue))
        Return result
    End Function
End Module
