Imports System.DirectoryServices

''' <summary>
''' Calendar > View Properties on a user: every directory attribute of the user named
''' strSelectedObj with its values, read-only.
''' </summary>
Public Class frmUserProperties
    Private Sub frmUserProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Properties of " & strSelectedObj
        lvProperties.Items.Clear()
        Try
            Dim ds As New DirectorySearcher(New DirectoryEntry(""))
            ds.Filter = "(&(objectclass=user)(Name=" & frmMain.EscapeLdapFilterValue(strSelectedObj) & "))"
            Dim dr As SearchResult = ds.FindOne
            For Each strProperty As String In dr.Properties.PropertyNames
                For Each objValue As Object In dr.Properties(strProperty)
                    lvProperties.Items.Add(New ListViewItem(New String() {strProperty, CStr(objValue)}))
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
