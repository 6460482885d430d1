Imports System.Reflection

''' <summary>The start path: frmMain as the program makes it, and the domain explorer.</summary>
Public Class ExplorerTests
    <Fact>
    Public Sub DoubleClickOnAnOuLoadsItsChildOusFromTheDirectory()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim tree = form.TreeList_Explorer
                   Dim root = tree.AppendNode(New Object() {"CORP.EXAMPLE"}, Nothing)
                   Dim sales = tree.AppendNode(New Object() {"Sales"}, root, Reports.Sales)
                   tree.FocusedNode = sales
                   GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, New Object() {EventArgs.Empty})
                   Dim children = Enumerable.Range(0, sales.Nodes.Count).Select(Function(i) CStr(sales.Nodes(i).Tag)).OrderBy(Function(t) t).ToArray()
                   Assert.Equal({"ldap://localhost/ou=Desktops,ou=Sales,dc=corp,dc=example", "ldap://localhost/ou=Laptops,ou=Sales,dc=corp,dc=example"}, children)
                   Assert.Equal(6, sales.StateImageIndex)
               End Sub)
    End Sub
End Class
