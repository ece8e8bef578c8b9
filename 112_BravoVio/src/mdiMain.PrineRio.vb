Partial Class mdiMain
    Private Sub toolRepQuarantine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepQuarantine.Click
        Call New PrineRio.clsPrineRio().MainClass(sConnect, iUserId, sUserPasswordDll, "")
    End Sub
End Class
