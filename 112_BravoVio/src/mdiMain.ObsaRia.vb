' mdiMain's items for 084_ObsaRia: the support form (installation visits, problems, proposals).
Partial Public Class mdiMain

    Private Sub toolDebug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolDebug.Click, btnDebug.Click
        Call New ObsaRia.clsObsaRia().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
