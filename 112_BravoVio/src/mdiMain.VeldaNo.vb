Partial Class mdiMain
    ' Opened as the plug-in entries open their forms: the user's access to the registered form, then shown for all customers.
    Private Sub toolRepFinance1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepFinance1.Click
        Dim pa As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = pa.Search_ENameType(iUserId, sConnect)
        If Not pa.Access(iUserId, sConnect, sAccess, "repFinance", "گزارش اسناد مالی") Then Exit Sub
        Dim rep As New VeldaNo.repFinance(sConnect, iUserId, sAccess, "")
        rep.MdiParent = Me
        rep.Show()
    End Sub
End Class

Partial Class mdiMain
    ' The parent of the finance reports 1-3 opens no window of its own: a click (or PerformClick) opens its list of reports.
    Private Sub toolRepFinance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRepFinance.Click
        toolRepFinance.ShowDropDown()
    End Sub
End Class
