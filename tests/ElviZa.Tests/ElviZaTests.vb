Imports ElviZa
Imports Xunit

Public Class ElviZaTests
    Implements IClassFixture(Of OfficeDb)

    Public Sub New(ByVal d As OfficeDb)
        Sales.Seed("ZalreVan.sql", "ObraRix.sql")
    End Sub

    <Fact>
    Public Sub Open_Unlicensed_ClosesAfterMessage()
        Dim f As New repFinance(OfficeDb.Cs, 1, "", "10")
        Dim iShown As Integer = OfficeDb.ShowUntilClosed(f)
        Assert.True(f.IsDisposed)
        Assert.True(iShown >= 1)
    End Sub

    ' Behind the licence check: an invoice by its number with its payments; a number that is not one is refused; the finance and invoice totals.
    <Fact>
    Public Sub Search_InvoiceWithPayments_BadNumberRefused_CustomerSums()
        Dim f As New repFinance(OfficeDb.Cs, 1, "~bFullAccess|3", "10")
        Dim dgSell = OfficeDb.Ctl(f, "dgSellFactor"), dgFin = OfficeDb.Ctl(f, "dgFinancial")
        OfficeDb.Ctl(f, "cmbSearch").SelectedIndex = 1
        OfficeDb.Ctl(f, "txtSearch").Text = "10x"
        Dim iShown As Integer
        OfficeDb.WithMessages(Function() OfficeDb.Fire(f, "btnSearch_Click"), iShown)
        Assert.Equal(1, iShown)
        Assert.Null(dgSell.DataSource)
        OfficeDb.Ctl(f, "txtSearch").Text = "100"
        OfficeDb.Fire(f, "btnSearch_Click")
        Assert.Equal(1, dgSell.DataSource.Rows.Count)
        Assert.Equal("Acme Co", dgSell.DataSource.Rows(0)(1))
        Assert.True(OfficeDb.WaitFor(Function() dgFin.Rows.Count > 0 AndAlso Not OfficeDb.Ctl(f, "bwFinancial").IsBusy))
        Assert.Equal({"1", "Acme Co", "100", "600"}, {dgFin.Rows(0).Cells(0).Value, dgFin.Rows(0).Cells(1).Value, dgFin.Rows(0).Cells(3).Value, dgFin.Rows(0).Cells(4).Value})
        OfficeDb.Ctl(f, "chkFacture").Checked = True
        Assert.True(OfficeDb.WaitFor(Function() OfficeDb.Ctl(f, "lblSum").Text <> "" AndAlso Not OfficeDb.Ctl(f, "bw1").IsBusy))
        Assert.Equal("مالی : 800", OfficeDb.Ctl(f, "lblSum").Text)
        Assert.Equal("جمع فاکتور : 1,000", OfficeDb.Ctl(f, "chkFacture").Text)
        f.Dispose()
    End Sub
End Class
