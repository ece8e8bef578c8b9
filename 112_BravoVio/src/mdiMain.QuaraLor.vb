Partial Class mdiMain
    Private Sub toolPersonnelState_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolPersonnelState.Click
        Call New QuaraLor.clsQuaraLor().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
