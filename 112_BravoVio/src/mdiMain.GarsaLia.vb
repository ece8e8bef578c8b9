Partial Class mdiMain
    Private Sub NorvivexFrameWorkToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NorvivexFrameWorkToolStripMenuItem.Click
        Call New GarsaLia.MainClass().MainFunc(sConnect, iUserId, sUserPasswordDll, Me)
    End Sub
End Class
