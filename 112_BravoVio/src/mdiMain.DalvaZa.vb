Partial Class mdiMain
    ' The finance documents report (گزارش اسناد مالی) is ElviZa's repFinance, which the finance reports menu opens.
    Private Sub ReportFinancialDocumentToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReportFinancialDocumentToolStripMenuItem.Click
        toolRepFinance2.PerformClick()
    End Sub
End Class
