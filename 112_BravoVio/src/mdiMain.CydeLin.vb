' mdiMain's items for 082_CydeLin: the company and person card.
Partial Public Class mdiMain

    Private Sub toolCompanyPerson_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolCompanyPerson.Click, btnCompanyPerson.Click
        Dim a As New DalteZa.clsPersonnelAccess
        If Not a.Access(iUserId, sConnect, a.Search_ENameType(iUserId, sConnect), "frmCompanyPerson", toolCompanyPerson.Text) Then Exit Sub
        m_frmCompanyPerson = New CydeLin.frmCompanyPerson(sConnect, iUserId, sUserPasswordDll) With {.MdiParent = Me}
        m_frmCompanyPerson.Show()
    End Sub
End Class
