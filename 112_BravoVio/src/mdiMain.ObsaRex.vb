' mdiMain's items for 092_ObsaRex: the groups, components, products and services.
Partial Public Class mdiMain

    Private Sub toolProduct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolProduct.Click, btnProduct.Click
        Call New ObsaRex.clsObsaRex().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
