' mdiMain's item for 080_LanriTro: the company's buildings.
Partial Public Class mdiMain

    Private Sub toolCompanyBuilding_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolCompanyBuilding.Click
        Call New LanriTro.clsLanriTro().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
