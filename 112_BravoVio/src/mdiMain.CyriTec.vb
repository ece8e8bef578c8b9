' mdiMain's item for 083_CyriTec: database management (used and unused codes).
Partial Public Class mdiMain

    Private Sub toolDBManage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolDBManage.Click
        Call New CyriTec.clsCyriTec().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
