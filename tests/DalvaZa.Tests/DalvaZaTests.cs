using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using DalvaZa;
using Xunit;

// CommonCommands, the finance report's store helpers, built and run in one transaction as their
// callers do. Needs the SQL Server stand-in (and a display for the refusal messages).
public class DalvaZaTests
{
    static readonly string Cs = Seed();

    static string Seed()
    {
        string cs = StoreDb.Create("DalvaZaTest", "DalvaZa.sql");
        StoreDb.Run(cs, "CREATE TABLE [tblIMS_GroupComponentProduct] ([iId] int, [chName] nvarchar(50), [iParentId] int, [iType] int)");
        StoreDb.Run(cs, "insert into tblIMS_GroupComponentProduct values (7,N'Router',0,0)");
        FormFinanceReport.globalForm.Con = cs;
        return cs;
    }

    // Builds a movement of stuff 7 in store 1 and runs its commands in one transaction.
    static void Move(bool io, bool hasSerial, string serial, decimal count, int stuff = 7)
    {
        using (var c = new SqlConnection(Cs))
        {
            c.Open();
            var cmd = c.CreateCommand();
            cmd.Transaction = c.BeginTransaction();
            foreach (var k in CommonCommands.SaveStoreCountsAndSerials(cmd, io, hasSerial, 1, 2, false, false, serial, "", "", "", stuff, count))
                CommonCommands.ExecuteTCommand(cmd, k);
            cmd.Transaction.Commit();
        }
    }

    [Fact]
    public void StockInAndOut_KeepsTheCountAndTheSerials()
    {
        Move(false, false, "", 5);
        Move(true, false, "", 2);
        Move(false, true, "SN-1", 9);
        Assert.Equal("4|SN-1", StoreDb.Row(Cs, "select c.StuffCount, s.SerialNO from tblSTORE_StoreCounts c, tblSTORE_StoreSerials s where c.StuffID=7"));
        Move(true, true, "SN-1", 1);
        Assert.Equal("3", StoreDb.Row(Cs, "select StuffCount from tblSTORE_StoreCounts where StuffID=7"));
        Assert.Equal(0, Convert.ToInt32(StoreDb.Scalar(Cs, "select count(*) from tblSTORE_StoreSerials")));
    }

    [Fact]
    public void TakingMoreThanInStock_OrAnUnknownStuff_IsRefusedAndAborts()
    {
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => Assert.Throws<DivideByZeroException>(() => Move(true, false, "", 1000))));
        Assert.Equal(1, StoreDb.Answering(DialogResult.OK, () => Assert.Throws<DivideByZeroException>(() => Move(false, false, "", 1, 99))));
        Assert.Null(StoreDb.Row(Cs, "select * from tblSTORE_StoreCounts where StuffID=99 or StuffCount>=1000"));
    }

    [Fact]
    public void FinancialCP_NetsDebtAgainstCredit()
    {
        CommonCommands.strConnection = Cs;
        foreach (var m in new[] { new[] { 100m, 0m }, new[] { 0m, 30m }, new[] { 0m, 100m } })
            using (var c = new SqlConnection(Cs))
            {
                c.Open();
                CommonCommands.ExecuteTCommand(c.CreateCommand(), CommonCommands.SaveFinancialCP(5, "Acme", m[0], m[1]));
                if (m[1] == 30m) Assert.Equal("Acme|0|70", StoreDb.Row(Cs, "select CPName,TotalCred,TotalDebt from tblSTORE_FinancialCP where CPID=5"));
            }
        Assert.Equal("30|0", StoreDb.Row(Cs, "select TotalCred,TotalDebt from tblSTORE_FinancialCP where CPID=5"));
    }
}
