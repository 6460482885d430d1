Imports System.Reflection

''' <summary>The start path: frmMain as the program makes it, and the domain explorer.</summary>
Public Class ExplorerTests
    <Fact>
    Public Sub DoubleClickOnAnOuLoadsItsChildOusFromTheDirectory()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   Dim tree = form.TreeList_Explorer
                   Dim doubleClick = Sub() GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, New Object() {EventArgs.Empty})
                   Dim root = tree.AppendNode(New Object() {"CORP.EXAMPLE"}, Nothing)
                   Dim sales = tree.AppendNode(New Object() {"Sales"}, root, Reports.Sales)
                   tree.FocusedNode = sales
                   doubleClick()
                   Dim children = Enumerable.Range(0, sales.Nodes.Count).Select(Function(i) CStr(sales.Nodes(i).Tag)).OrderBy(Function(t) t).ToArray()
                   Assert.Equal({"ldap://localhost/ou=Desktops,ou=Sales,dc=corp,dc=example", "ldap://localhost/ou=Laptops,ou=Sales,dc=corp,dc=example"}, children)
                   Assert.Equal(6, sales.StateImageIndex)

                   ' A domain root (no Tag) left without children, as after a failed load, loads the top OUs.
                   Dim domain = tree.AppendNode(New Object() {"CORP.EXAMPLE"}, Nothing)
                   tree.FocusedNode = domain
                   doubleClick()
                   Assert.Equal({"Archive", "IT", "Sales"}, Enumerable.Range(0, domain.Nodes.Count).Select(Function(i) domain.Nodes(i).Text).OrderBy(Function(n) n).ToArray())

                   ' An OU that is gone: the error is shown and the node is usable again.
                   Dim gone = tree.AppendNode(New Object() {"Gone"}, root, "ldap://localhost/ou=Gone,dc=corp,dc=example")
                   tree.FocusedNode = gone
                   Dim shown As Boolean = False
                   WhenOpen(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f)
                                                                                shown = True
                                                                                f.Close()
                                                                            End Sub)
                   doubleClick()
                   Assert.True(shown)
                   Assert.Equal(6, gone.StateImageIndex)
               End Sub)
    End Sub
End Class
