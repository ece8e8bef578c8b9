' mdiMain's staff items: toolUser and btnUser open the staff and users form (090_ZenleVan).
Partial Public Class mdiMain

    Private Sub toolUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolUser.Click, btnUser.Click
        Dim clsAccess As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = clsAccess.Search_ENameType(iUserId, sConnect)
        If Not clsAccess.Access(iUserId, sConnect, sAccess, "frmPersonnel", "پرسنل شرکت") Then Exit Sub
        Dim f As New ZenleVan.frmPersonnel(sConnect, iUserId, sAccess) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
