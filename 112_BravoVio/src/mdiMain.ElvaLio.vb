Partial Class mdiMain
    Private Sub toolRepVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepVersion.Click
        Call New ElvaLio.clsElvaLio().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
