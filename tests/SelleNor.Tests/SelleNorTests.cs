using System.Data;
using System.Linq;
using SelleNor;
using Xunit;

/// <summary>The call statistics and cartable counters over the monthly call tables.</summary>
public class SelleNorTests
{
    readonly RecorderDb m_Db = new RecorderDb("Sel");

    static string Rows(DataTable dt) => string.Join(" ", dt.Rows.Cast<DataRow>().Select(r => r[0] + ":" + r[1]));

    [Fact]
    public void CartablesWithAQueryAreCountedInOneOrEveryCallTable()
    {
        m_Db.CallInfo("OfflineCallInfo_140308");
        m_Db.CallInfo("OfflineCallInfo_140309");
        m_Db.Exec("CREATE TABLE SecurityCartable (TF_Id nvarchar(50), CartableName nvarchar(100), CartableColor nvarchar(50), Query nvarchar(4000))");
        m_Db.Exec("insert into SecurityCartable values ('c1', 'None', 'Red', ''); insert into SecurityCartable values ('c2', 'Mobile', null, 'select * from offlinecallinfo where CallerID like $0912%$')");
        foreach (string strCall in new[] { "08 0912111", "08 021222", "09 0912333" })
            m_Db.Exec("insert into OfflineCallInfo_1403" + strCall.Substring(0, 2) + " (TF_Id, CallerID) values ('" + System.Guid.NewGuid() + "', '" + strCall.Substring(3) + "')");
        clsDatabaseManager db = new clsDatabaseManager(m_Db.m_strConn);

        clsCartable c = db.GetCartableTable().Single();
        Assert.Equal("Mobile #FFFFF select * from offlinecallinfo where CallerID like '0912%'", c.m_strName + " " + c.m_strColor + " " + c.m_strQuery);
        Assert.Equal(2, db.GetNumberOfCartableInCallInfo("All", c.m_strQuery));
        Assert.Equal(1, db.GetNumberOfCartableInCallInfo("OfflineCallInfo_140309", c.m_strQuery.Replace("offlinecallinfo", "OfflineCallInfo_140309")));
        Assert.Equal(3, db.GetNumberOfAllRecordsInCallInfo("All"));
        Assert.Equal(2, db.GetNumberOfAllRecordsInCallInfo("OfflineCallInfo_140308"));
    }

    [Fact]
    public void CallCentreReportsRankAndCountTheValuesOfOneOrEveryMessageTable()
    {
        // Month 08: 101 in twice, 102 in once and missed once; month 09: 101 in twice, 103 out.
        string[][] arrMonths = { new[] { "101,1,0", "101,1,0", "102,1,0", "102,1,1" }, new[] { "101,1,0", "101,1,0", "103,0,0" } };
        for (int m = 0; m < 2; m++)
        {
            string strTable = "CallCenterMessage_14030" + (m + 8);
            m_Db.Exec("CREATE TABLE " + strTable + " (Ext nvarchar(50), Direction int, IsNotAnswer bit, IsInternal bit, Duration int, StartDate int)");
            foreach (string[] r in arrMonths[m].Select(x => x.Split(',')))
                m_Db.Exec("insert into " + strTable + " (Ext, Direction, IsNotAnswer, IsInternal, Duration) values ('" + r[0] + "', " + r[1] + ", " + r[2] + ", 0, 60)");
        }
        clsDatabaseManager db = new clsDatabaseManager(m_Db.m_strConn);

        Assert.Equal("101:4", Rows(db.ShowExtentionInRange_InternalCall(clsDatabaseManager.eSearchType.Descending, 1, false, true, "", ucCallReport.eCallType.eIn)));
        Assert.Equal("101:120 102:120", Rows(db.ShowExtentionInRange_InternalCall(clsDatabaseManager.eSearchType.Name, 5, true, false, "CallCenterMessage_140308", ucCallReport.eCallType.eAll)));
        Assert.Equal("102:1", Rows(db.ShowExtentionInSpecified_InternalCall("101, 102", false, true, "", ucCallReport.eCallType.eMissed)));
        Assert.Equal("103:1", Rows(db.ShowExtentionInSpecified_InternalCall("103", false, false, "CallCenterMessage_140309", ucCallReport.eCallType.eOut)));
    }
}
