' mdiMain's items for 066_LandaLio: the code/description tables (the projects through CdDesForm's Case Else) and the city telephone codes.
Partial Public Class mdiMain

    Private Sub toolCodeTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolCity.Click, toolCJobGroup.Click, toolPJobTitle.Click, toolCompanyUnit.Click, toolProvince.Click, toolDocType.Click, toolCustLevel.Click, toolProject.Click
        Call New LandaLio.clsLandaLio().Main(sConnect, iUserId, sUserPasswordDll, Mid(sender.Name, 5))
    End Sub

    Private Sub toolProvinceCity_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolProvinceCity.Click
        Dim a As New DalteZa.clsPersonnelAccess
        Dim s As String = a.Search_ENameType(iUserId, sConnect)
        If Not a.Access(iUserId, sConnect, s, "ProvinceCity", toolProvinceCity.Text) Then Exit Sub
        Dim f As New LandaLio.frmCityTelCd(sConnect, iUserId, s) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
