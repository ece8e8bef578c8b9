' mdiMain's items for 028_JalvoBex: the bylaw tree (registered as form frmBylaw, table tblIMS_Bylaw).
Partial Public Class mdiMain

    Private Sub toolByLaw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolByLaw.Click, toolBylawView.Click
        Call New JalvoBex.clsJalvoBex().Main(sConnect, iUserId, sUserPasswordDll, "Bylaw")
    End Sub
End Class
