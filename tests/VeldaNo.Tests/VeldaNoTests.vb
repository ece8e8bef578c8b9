Imports VeldaNo
Imports Xunit

Public Class VeldaNoTests
    Implements IClassFixture(Of OfficeDb)

    ' Customers 10 (invoices 100: 500 and 101: 300, one payment of 600 for 100) and 11 (invoice 102: 200, paid 200).
    Public Sub New(ByVal d As OfficeDb)
        OfficeDb.RunSql("ObraRix.sql")
        OfficeDb.RunSql("ZalreVan.sql")
        If OfficeDb.Run("select count(*) from tblSTORE_SellFacture") > 0 Then Exit Sub
        OfficeDb.Run("insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bC,bDelete) values (10,1,'Acme','Co',1,0),(11,1,'Beta','Co',1,0)")
        OfficeDb.Run("insert into tblSTORE_SellFacture (FactureNO,FormDate,Title,PurchaserCPID,SellerName,TotalPrice,Discount,DiscountComment,Discount2,DiscountComment2,Discount3,DiscountComment3) values " & _
            "(100,'2024-04-01','فاکتور فروش',10,'shop',500,'0','','0','','0',''),(101,'2024-04-02','فاکتور فروش',10,'shop',300,'0','','0','','0',''),(102,'2024-04-03','فاکتور فروش',11,'shop',200,'0','','0','','0','')")
        OfficeDb.Run("insert into tblSTORE_SellFacturesDetails (ParentFactureID,StuffName,StuffCount,StuffPrice) select FormID,'pump',2,250 from tblSTORE_SellFacture where FactureNO=100")
        OfficeDb.Run("insert into tblSTORE_FinanceForm (FactureNO,FormDate,CPID,CPName,CallType,TotalCash,RelatedType,RelatedID,Comments) values " & _
            "(1,'2024-04-05',10,'Acme Co','Input',600,'فاکتور فروش',100,''),(2,'2024-04-06',11,'Beta Co','Input',200,'فاکتور فروش',102,'')")
    End Sub

    <Fact>
    Public Sub Open_Unlicensed_ClosesAfterMessage()
        Dim f As New repFinance(OfficeDb.Cs, 1, "", "")
        Dim iShown As Integer
        OfficeDb.WithMessages(Function()
                                  f.Show()
                                  Return OfficeDb.WaitFor(Function() f.IsDisposed)
                              End Function, iShown)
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
