''' <summary>
''' The accounts status (mdiMain's «وضعیت حساب ها», form StoreAcount): every company or person with a
''' sale facture or finance form, with the balance frmAccountHistory computes for it; a double-click
''' opens that account's history.
''' </summary>
Public Class frmTotalAccount
    Inherits Form
    Friend WithEvents dgAccount As New DataGridView With {.Name = "dgAccount", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

    Public Sub New(ByVal Connection As String, ByVal UserID As Integer, ByVal Password As String)
        If Not frmAccountHistory.LogIn(Me, Connection, UserID, Password) Then Exit Sub
        Text = "وضعیت حساب ها"
        Size = New Size(500, 350)
        RightToLeft = RightToLeft.Yes
        For Each sCol As String In {"کد", "نام", "مانده"}
            dgAccount.Columns.Add(sCol, sCol)
        Next
        Controls.Add(dgAccount)
        Dim ds As New DataSet
        g_DatabaseMng.Get_tblSTORE_TotalAcount(ds)
        For Each r As DataRow In ds.Tables(0).Rows
            Dim a As New TNeededTotalAccountItems With {.lCompanyPersonID = r("CPID"), .strCompanyPersonName = r("Name") & ""}
            For Each l As Object() In frmAccountHistory.History(a.lCompanyPersonID)
                a.lTotalAcount = l(5)
            Next
            dgAccount.Rows.Add(a.lCompanyPersonID, a.strCompanyPersonName, a.lTotalAcount)
        Next
    End Sub

    Private Sub dgAccount_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgAccount.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New frmAccountHistory(frmAccountHistory.Con, frmAccountHistory.User, frmAccountHistory.Pass, dgAccount.Rows(e.RowIndex).Cells(0).Value) With {.MdiParent = MdiParent}
        f.Show()
    End Sub
End Class
