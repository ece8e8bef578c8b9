Partial Class mdiMain
    ' Opened as the plug-in entries open their forms: the user's access to the registered form, then shown.
    Private Sub toolRepFinanceContrast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepFinanceContrast.Click
        Dim pa As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = pa.Search_ENameType(iUserId, sConnect)
        If Not pa.Access(iUserId, sConnect, sAccess, "repFinanceContrast", "گزارش مغایرت اسناد مالی") Then Exit Sub
        Dim rep As New MelmeTec.repFinanceContrast(sConnect, iUserId, sAccess)
        rep.MdiParent = Me
        rep.Show()
    End Sub
End Class
