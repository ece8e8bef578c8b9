Partial Class mdiMain
    Private Sub toolInternalTel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolInternalTel.Click, btnInternalTel.Click
        Call New QuateZo.clsQuateZo().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
