' mdiMain's item for Norvivex3Calendar (frmCalendar, here in BravoVio): the year's occasions.
Partial Public Class mdiMain

    Private Sub toolCalendar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolCalendar.Click
        Dim pa As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = pa.Search_ENameType(iUserId, sConnect)
        If Not pa.Access(iUserId, sConnect, sAccess, "Calendar", toolCalendar.Text) Then Exit Sub
        Dim f As New Norvivex3Calendar.frmCalendar(sConnect, iUserId, sAccess) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
