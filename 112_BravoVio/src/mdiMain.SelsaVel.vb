' mdiMain's item for 065_SelsaVel: the system options.
Partial Public Class mdiMain

    Private Sub toolOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolOptions.Click
        Call New SelsaVel.clsSelsaVel().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
