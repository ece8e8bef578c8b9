Partial Class mdiMain
    Private Sub تعریفتوضیحاتفاکتورهاToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles تعریفتوضیحاتفاکتورهاToolStripMenuItem.Click
        Call New TelteZo.HighLevelDll().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub

    Private Sub انواعاسنادانبارToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles انواعاسنادانبارToolStripMenuItem.Click
        Call New GarveRen.HighLevelDll().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub

    Private Sub toolStoreSellFactore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolStoreSellFactore.Click
        Call New ZalreVan.HighLevelDll().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
