Partial Class mdiMain
    Private Sub btnNorvivexStore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNorvivexStore.Click
        Call New BribeVo.frmStoreNorvivexFrameConfig With {.MdiParent = Me}.Show()
    End Sub
End Class
