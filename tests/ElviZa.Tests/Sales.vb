' The sales the finance reports read, shared by their tests: customers 10 (invoices 100: 500 and 101: 300,
' one payment of 600 for 100) and 11 (invoice 102: 200, paid 200), in the tables of the .sql files named
' (a table that an earlier file made is kept).
Public Class Sales
    Public Shared Sub Seed(ByVal ParamArray sFiles() As String)
        For Each sFile As String In sFiles
            OfficeDb.RunSql(sFile)
        Next
        If OfficeDb.Run("select count(*) from tblSTORE_SellFacture") > 0 Then Exit Sub
        OfficeDb.Run("insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bC,bDelete) values (10,1,'Acme','Co',1,0),(11,1,'Beta','Co',1,0)")
        OfficeDb.Run("insert into tblSTORE_SellFacture (FactureNO,FormDate,Title,PurchaserCPID,SellerName,TotalPrice,Discount,DiscountComment,Discount2,DiscountComment2,Discount3,DiscountComment3) values " & _
            "(100,'2024-04-01','فاکتور فروش',10,'shop',500,'0','','0','','0',''),(101,'2024-04-02','فاکتور فروش',10,'shop',300,'0','','0','','0',''),(102,'2024-04-03','فاکتور فروش',11,'shop',200,'0','','0','','0','')")
        OfficeDb.Run("insert into tblSTORE_SellFacturesDetails (ParentFactureID,StuffName,StuffCount,StuffPrice) select FormID,'pump',2,250 from tblSTORE_SellFacture where FactureNO=100")
        OfficeDb.Run("insert into tblSTORE_FinanceForm (FactureNO,FormDate,CPID,CPName,CallType,TotalCash,RelatedType,RelatedID,Comments) values " & _
            "(1,'2024-04-05',10,'Acme Co','Input',600,'فاکتور فروش',100,''),(2,'2024-04-06',11,'Beta Co','Input',200,'فاکتور فروش',102,'')")
    End Sub
End Class
