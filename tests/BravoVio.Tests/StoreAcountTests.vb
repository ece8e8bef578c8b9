Imports System.Windows.Forms
Imports Xunit

' Needs the SQL Server stand-in and a display (xvfb-run).
Public Class StoreAcountTests
    <Fact>
    Public Sub ToolStoreAcount_ListsEachAccountsBalance_OpensHistory_RefusesUserWithoutRight()
        Dim cs As String = MdiMainDb.Cs
        OfficeDb.Run(cs, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName,bDelete) values (10,1,'Pars','Co',0),(11,1,'Sina','Trade',0)")
        OfficeDb.Run(cs, "insert into tblSTORE_SellFacture (FactureNO,FormDate,PurchaserCPID,TotalPrice,IsPre,IsDeleted) values (101,'2024-01-01',10,1000,0,0),(102,'2024-01-02',11,400,0,0),(103,'2024-01-03',11,900,1,0)")
        OfficeDb.Run(cs, "insert into tblSTORE_FinanceForm (FactureNO,FormDate,CPID,CallType,TotalCash,TotalCheque,TotalTransfer) values (201,'2024-01-05',10,'Input',600,0,0),(202,'2024-01-06',11,'Input',500,0,0)")
        MdiMainDb.LogIn(2, "pw2")
        Assert.Equal(1, MdiMainDb.Click(MdiMainDb.Mdi.toolStoreAcount))
        Assert.Null(OfficeDb.Opened(Of ObraRix.frmTotalAccount)())
        MdiMainDb.LogIn(1, "pw")
        Assert.Equal(0, MdiMainDb.Click(MdiMainDb.Mdi.toolStoreAcount))
        Dim f As ObraRix.frmTotalAccount = OfficeDb.Opened(Of ObraRix.frmTotalAccount)()
        Assert.Same(MdiMainDb.Mdi, f.MdiParent)
        Dim g As DataGridView = OfficeDb.Ctl(f, "dgAccount")
        Assert.Equal({"10|Pars Co|-400", "11|Sina Trade|100"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value))
        OfficeDb.Fire(f, "dgAccount_CellDoubleClick", g, New DataGridViewCellEventArgs(0, 1))
        Dim h As ObraRix.frmAccountHistory = OfficeDb.Opened(Of ObraRix.frmAccountHistory)()
        Assert.EndsWith(": 100", OfficeDb.Ctl(h, "lblTotal").Text)
        h.Close()
        f.Close()
    End Sub
End Class
