Imports VeldaNo
Imports Xunit

Public Class VeldaNoTests
    Implements IClassFixture(Of OfficeDb)

    Public Sub New(ByVal d As OfficeDb)
        Sales.Seed("ObraRix.sql", "ZalreVan.sql")
    End Sub

    <Fact>
    Public Sub Open_Unlicensed_ClosesAfterMessage()
        Dim f As New repFinance(OfficeDb.Cs, 1, "", "")
        Dim iShown As Integer = OfficeDb.ShowUntilClosed(f)
        Assert.True(f.IsDisposed)
        Assert.True(iShown >= 1)
    End Sub

    ' Behind the licence check: customers' finance against their invoices, then one customer's invoices and lines.
    <Fact>
    Public Sub Refresh_SumsPerCustomer_SelectionShowsInvoicesPaidAndLines()
        Dim f As New repFinance(OfficeDb.Cs, 1, "~bFullAccess|3", "")
        Dim dg1 = OfficeDb.Ctl(f, "dg1"), dgSell = OfficeDb.Ctl(f, "dgSellFactor"), dgDetails = OfficeDb.Ctl(f, "dgDetails")
        OfficeDb.Ctl(f, "chkFacture").Checked = True
        Assert.True(OfficeDb.WaitFor(Function() dg1.Rows.Count >= 2 AndAlso Not OfficeDb.Ctl(f, "bw1").IsBusy))
        Dim iAcme As Integer = If(dg1.Rows(0).Cells(0).Value = "10", 0, 1)
        Assert.Equal({"Acme Co", "600", "800"}, {dg1.Rows(iAcme).Cells(1).Value, dg1.Rows(iAcme).Cells(3).Value, dg1.Rows(iAcme).Cells(4).Value})
        Assert.Equal(Drawing.Color.LightPink, dg1.Rows(iAcme).DefaultCellStyle.BackColor)
        Assert.Equal("مالی : 800", OfficeDb.Ctl(f, "lblSum").Text)
        dg1.Rows(iAcme).Selected = True
        Assert.True(OfficeDb.WaitFor(Function() dgSell.Rows.Count >= 2 AndAlso Not OfficeDb.Ctl(f, "bwFinancial").IsBusy AndAlso Not OfficeDb.Ctl(f, "bwSellFactor").IsBusy))
        Assert.Equal({"100", "600"}, {dgSell.Rows(0).Cells("FactorNo").Value, dgSell.Rows(0).Cells("FinancePrice").Value})
        Assert.Equal(Drawing.Color.LightBlue, dgSell.Rows(0).DefaultCellStyle.BackColor)
        Assert.Equal(Drawing.Color.LightPink, dgSell.Rows(1).DefaultCellStyle.BackColor)
        dgSell.Rows(0).Selected = True
        Assert.True(OfficeDb.WaitFor(Function() dgDetails.DataSource IsNot Nothing))
        Assert.Equal("pump", dgDetails.DataSource.Rows(0)(1))
        f.Dispose()
    End Sub
End Class
