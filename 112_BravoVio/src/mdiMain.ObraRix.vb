' mdiMain's item for 048_ObraRix: the accounts status (form StoreAcount), each account's balance and its history.
Partial Public Class mdiMain

    Private Sub toolStoreAcount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolStoreAcount.Click
        Dim pa As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = pa.Search_ENameType(iUserId, sConnect)
        If Not pa.Access(iUserId, sConnect, sAccess, "StoreAcount", toolStoreAcount.Text) Then Exit Sub
        Dim f As New ObraRix.frmTotalAccount(sConnect, iUserId, sUserPasswordDll) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
