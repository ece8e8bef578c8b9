Partial Class mdiMain
    Private Sub toolMeeting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolMeeting.Click
        Dim frm As New ObreNo.frmMeeting(sConnect, iUserId, New DalteZa.clsPersonnelAccess().Search_ENameType(iUserId, sConnect))
        frm.MdiParent = Me
        frm.Show()
    End Sub
End Class
