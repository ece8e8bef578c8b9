Partial Class mdiMain
    Private Sub toolPersonnelStrap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolPersonnelStrap.Click, btnPersonnelStrap.Click
        Call New EvlaNix.clsEvlaNix().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
