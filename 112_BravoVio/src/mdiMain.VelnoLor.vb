' mdiMain's items for 097_VelnoLor: the daily work list.
Partial Public Class mdiMain

    Private Sub toolWork_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolWork.Click, btnWork.Click
        Call New VelnoLor.clsVelnoLor().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
