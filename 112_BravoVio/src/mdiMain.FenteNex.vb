' mdiMain's items for 081_FenteNex: the cartables (registered as form frmFilePath, "define cartables").
Partial Public Class mdiMain

    Private Sub toolCartabl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolCartabl.Click, btnCartabl.Click, toolFilePath.Click
        Dim a As New DalteZa.clsPersonnelAccess
        Dim s As String = a.Search_ENameType(iUserId, sConnect)
        If Not a.Access(iUserId, sConnect, s, "frmFilePath", toolFilePath.Text) Then Exit Sub
        Dim f As New FenteNex.frmCartabl(sConnect, iUserId, s) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
