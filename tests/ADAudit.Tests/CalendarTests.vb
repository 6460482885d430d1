Imports System.Drawing
Imports System.Reflection
Imports DevExpress.XtraScheduler

''' <summary>The calendar tab: appointments drawn red once past, and View Properties on a user.</summary>
Public Class CalendarTests
    <Fact>
    Public Sub ViewPropertiesOnAUsersAppointmentOpensThatUsersAttributes()
        Ui.Run(Sub()
                   Dim form = NewMainForm()
                   RunReport(form, form.navitmUserO_PasswordExpirationTime)
                   Dim list = DirectCast(form.SchedulerControl1.Controls(0), ListView)
                   Dim row = Function(subject As String) list.Items.Cast(Of ListViewItem).Single(Function(i) DirectCast(i.Tag, Appointment).Subject = subject)
                   Assert.Equal(Color.Red, row("jsmith").ForeColor)
                   Assert.NotEqual(Color.Red, row("rgreen").ForeColor)

                   Dim bounds = row("jsmith").Bounds
                   GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, New Object() {New MouseEventArgs(MouseButtons.Right, 1, bounds.X + 10, bounds.Y + bounds.Height \ 2, 0)})
                   Assert.Equal("jsmith", strSelectedObj)
                   Dim shown As New Dictionary(Of String, String)
                   WhenOpen(Of frmUserProperties)(Sub(dialog)
                                                      For Each item As ListViewItem In dialog.lvProperties.Items
                                                          shown(item.Text) = item.SubItems(1).Text
                                                      Next
                                                      dialog.Close()
                                                  End Sub)
                   Dim viewProperties = list.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single()
                   Assert.Equal("View Properties", viewProperties.Text)
                   viewProperties.PerformClick()
                   Assert.Equal("cn=jsmith,ou=Sales,dc=corp,dc=example", shown("distinguishedname"))
                   Assert.Equal("logon.bat", shown("scriptpath"))
               End Sub)
    End Sub
End Class
