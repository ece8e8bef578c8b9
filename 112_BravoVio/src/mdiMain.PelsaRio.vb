' mdiMain's employment items: toolEmploy and btnEmployment open a new employment application, toolEmploymentRep
' the applications' report, whose rows open in frmEmploy (035_PelsaRio).
Partial Public Class mdiMain

    Private Sub toolEmploy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolEmploy.Click, btnEmployment.Click
        Dim clsAccess As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = clsAccess.Search_ENameType(iUserId, sConnect)
        If Not clsAccess.Access(iUserId, sConnect, sAccess, "frmEmploy1", "فرم استخدام") Then Exit Sub
        Dim f As New PelsaRio.frmEmploy(sConnect, iUserId, sAccess, 0) With {.MdiParent = Me}
        f.Show()
    End Sub

    Private Sub toolEmploymentRep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolEmploymentRep.Click
        Dim clsAccess As New DalteZa.clsPersonnelAccess
        Dim sAccess As String = clsAccess.Search_ENameType(iUserId, sConnect)
        If Not clsAccess.Access(iUserId, sConnect, sAccess, "frmEmploy2", "بررسی فرم استخدام") Then Exit Sub
        Dim f As New PelsaRio.frmRepEmployment(sConnect, iUserId, sAccess) With {.MdiParent = Me}
        f.Show()
    End Sub
End Class
