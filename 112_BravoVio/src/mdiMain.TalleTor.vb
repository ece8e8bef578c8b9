' mdiMain's item for 021_TalleTor: the history of a serial number.
Partial Public Class mdiMain

    Private Sub ReportSerialNumberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReportSerialNumberToolStripMenuItem.Click
        Call New TalleTor.HighLevelDll().Main(sConnect, iUserId, sUserPasswordDll)
    End Sub
End Class
