' mdiMain's items for 061_ObmeTro: change the user's own password (the old one is asked for).
Partial Public Class mdiMain

    Private Sub toolChangePassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolChangePassword.Click, btnChangePassword.Click
        Call New ObmeTro.clsObmeTro().Main(sConnect, iUserId, sUserPasswordDll, 1)
    End Sub
End Class
