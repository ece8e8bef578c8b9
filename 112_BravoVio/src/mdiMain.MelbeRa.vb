Partial Class mdiMain
    Private Sub toolRepMeeting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepMeeting.Click
        Dim rep As New MelbeRa.repMeeting(sConnect, iUserId, New DalteZa.clsPersonnelAccess().Search_ENameType(iUserId, sConnect))
        rep.MdiParent = Me
        rep.Show()
    End Sub
End Class
