Imports MelmeTec
Imports Xunit

Public Class MelmeTecTests
    Implements IClassFixture(Of OfficeDb)

    ' Invoices 100 (bought by 10) and 101 (bought by 12); finance documents 1 (customer 10 for 100) and 2 (customer 11 for 101).
    Public Sub New(ByVal d As OfficeDb)
        OfficeDb.RunSql("ObraRix.sql")
        If OfficeDb.Run("select count(*) from tblSTORE_SellFacture") > 0 Then Exit Sub
        OfficeDb.Run("insert into tblSTORE_SellFacture (FactureNO,PurchaserCPID,TotalPrice) values (100,10,500),(101,12,700)")
        OfficeDb.Run("insert into tblSTORE_FinanceForm (FactureNO,CPID,CPName,TotalCash,RelatedID,IsDeleted) values (1,10,'Acme',500,100,0),(2,11,'Beta',700,101,0)")
    End Sub

    <Fact>
    Public Sub Open_Unlicensed_ClosesAfterMessage()
        Dim f As New repFinanceContrast(OfficeDb.Cs, 1, "")
        Dim iShown As Integer = OfficeDb.ShowUntilClosed(f)
        Assert.True(f.IsDisposed)
        Assert.True(iShown >= 1)
    End Sub

    ' Behind the licence check: the two modes' queries.
    <Fact>
    Public Sub Modes_ListMismatchedOrAllFinanceDocuments()
        Dim f As New repFinanceContrast(OfficeDb.Cs, 1, "")
        Dim dg = OfficeDb.Ctl(f, "dg")
        OfficeDb.Ctl(f, "rbConstract").Checked = True
        Assert.True(OfficeDb.WaitFor(Function() dg.DataSource IsNot Nothing))
        Assert.Equal(1, dg.DataSource.Rows.Count)
        Assert.Equal({"2", "Beta", "11", "12", "101"}, {CStr(dg.DataSource.Rows(0)(0)), dg.DataSource.Rows(0)(1), CStr(dg.DataSource.Rows(0)(2)), CStr(dg.DataSource.Rows(0)(3)), CStr(dg.DataSource.Rows(0)(4))})
        OfficeDb.Ctl(f, "rbGeneral").Checked = True
        Assert.True(OfficeDb.WaitFor(Function() dg.DataSource IsNot Nothing AndAlso dg.DataSource.Rows.Count = 2))
        f.Dispose()
    End Sub
End Class
