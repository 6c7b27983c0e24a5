''' <summary>
''' Test form whose buttons create the group and user administration tables from the global provider
''' settings and open the administration forms.
''' </summary>
Public Class FormVerwaltungstabellen_Tes

    Private Sub cmdErstellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErstellen.Click
        Dim cGUA As New CGroupUserAdmin
        cGUA.CreateGroupUserAdminTables(g_Providernummer, g_ProviderSystemName, g_ConnectionString)
    End Sub


    Private Sub cmdGroupAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGroupAdmin.Click
        ' Shows the form's default instance, so repeated clicks reuse one window.
        Form_Group_Administration.Show()
    End Sub

    Private Sub cmdAnzeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnzeigen.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each click opens a separate new window.
        Dim frmGroupAdmin As New Form_UserGroup_Administration
        frmGroupAdmin.Show()
    End Sub
End Class
