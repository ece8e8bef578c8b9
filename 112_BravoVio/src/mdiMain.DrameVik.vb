' mdiMain's items for 033_DrameVik: the project bug list.
Partial Public Class mdiMain

    Private Sub toolError_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolError.Click, btnError.Click
        Call New DrameVik.clsDrameVik().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
