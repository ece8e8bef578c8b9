Imports ElviZa
Imports Xunit

Public Class ElviZaTests
    Implements IClassFixture(Of OfficeDb)

    ' Customers 10 (invoices 100: 500 and 101: 300, one payment of 600 for 100) and 11 (invoice 102: 200, paid 200).
    Public Sub New(ByVal d As OfficeDb)
        OfficeDb.RunSql("ZalreVan.sql")
        OfficeDb.RunSql("ObraRix.sql")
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
        Dim f As New repFinance(OfficeDb.Cs, 1, "", "10")
        Dim iShown As Integer
        OfficeDb.WithMessages(Function()
                                  f.Show()
                                  Return OfficeDb.WaitFor(Function() f.IsDisposed)
                              End Function, iShown)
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
        OfficeDb.WithMessages(Function() OfficeDb.Handler(f, "btnSearch_Click"), iShown)
        Assert.Equal(1, iShown)
        Assert.Null(dgSell.DataSource)
        OfficeDb.Ctl(f, "txtSearch").Text = "100"
        OfficeDb.Handler(f, "btnSearch_Click")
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
