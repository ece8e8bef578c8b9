' mdiMain's item for 089_DaldeVo: the store's products with their serial numbers.
Partial Public Class mdiMain

    Private Sub toolStoreProduct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolStoreProduct.Click
        Dim f As New DaldeVo.frmProductMng(sConnect, iUserId) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
