using System;
using System.Diagnostics;
using Xunit;

/// <summary>The cartable program started with its connection string: each waiting call goes to the first cartable whose query selects it.</summary>
public class TelsaOfflineCartableTests
{
    [Fact]
    public void FilesWaitingCallsIntoTheFirstMatchingCartable()
    {
        RecorderDb db = new RecorderDb("Car", true);
        db.CallInfo("OfflineCallInfo_140501");
        string strMobile = Guid.NewGuid().ToString(), strIncoming = Guid.NewGuid().ToString();
        db.Exec("insert into SecurityCartable (TF_Id, CartableName, Query) values ('" + Guid.NewGuid() + "', 'None', '')");
        db.Exec("insert into SecurityCartable (TF_Id, CartableName, Query) values ('" + strMobile + "', 'Mobile', 'select * from offlinecallinfo where CallerID like $0912%$')");
        db.Exec("insert into SecurityCartable (TF_Id, CartableName, Query) values ('" + strIncoming + "', 'Incoming', 'select * from [dbo].[OfflineCallInfo] where CallType = $Incoming$')");
        string[] arrCalls = { "0912111 Incoming 0", "021222 Incoming 0", "021333 Outgoing 1", "0912444 Incoming 0" };
        for (int i = 0; i < arrCalls.Length; i++)
        {
            string[] a = arrCalls[i].Split(' ');
            db.Exec("insert into OfflineCallInfo_140501 (TF_Id, CallId, CallerID, CallType, IsProcessed, IsDeleted) values ('" + Guid.NewGuid() + "', '" + i + "', '" + a[0] + "', '" + a[1] + "', " + a[2] + ", " + (i == 3 ? 1 : 0) + ")");
        }

        Process p = db.Start("TelsaOfflineCartable");
        try
        {
            Assert.True(RecorderDb.WaitFor(() => db.Scalar("select count(*) from OfflineCallInfo_140501 where SecurityCartablID is null").ToString() == "1"));
            Assert.Equal(strMobile + "|" + strIncoming + "||", string.Join("|", db.Fill("select SecurityCartablID from OfflineCallInfo_140501 order by CallId").Rows[0].ItemArray[0],
                db.Scalar("select SecurityCartablID from OfflineCallInfo_140501 where CallId = '1'"), db.Scalar("select SecurityCartablID from OfflineCallInfo_140501 where CallId = '2'"),
                db.Scalar("select SecurityCartablID from OfflineCallInfo_140501 where CallId = '3'")));
            Assert.Contains("cs?              : Get ConnectionString", RecorderDb.Console(2030, new[] { "?" }));
        }
        finally { p.Kill(); p.WaitForExit(); }
    }
}
