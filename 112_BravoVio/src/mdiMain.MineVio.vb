' mdiMain's item for 096_MineVio: publishing the website.
Partial Public Class mdiMain

    Private Sub toolNorvivexWebSiteUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolNorvivexWebSiteUpload.Click
        Call New MineVio.frmWebsiteUpdate(sConnect, iUserId, sUserPasswordDll) With {.MdiParent = Me}.Show()
    End Sub
End Class
