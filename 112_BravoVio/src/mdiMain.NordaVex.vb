Partial Class mdiMain
    Private Sub toolStoreDoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolStoreDoc.Click
        Call New NordaVex.HighLevelDll().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
