Partial Class mdiMain
    ' As the pay slip's btnRep opens it: logged, then shown with the user's access string.
    Private Sub toolRepPersonnelStrap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepPersonnelStrap.Click
        Call New DalteZa.clsLogin().Save(iUserId, sConnect, My.User.Name, "repPersonnelStrap", "Load", "گزارش فیش حقوقی پرسنل")
        Dim rep As New DorleLor.repPersonnelStrap(sConnect, iUserId, New DalteZa.clsPersonnelAccess().Search_ENameType(iUserId, sConnect))
        If rep.IsDisposed Then Exit Sub
        rep.MdiParent = Me
        rep.Show()
    End Sub
End Class
