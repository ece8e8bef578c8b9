using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using Xunit;

/// <summary>The recycler started with its connection string: folders and monthly tables up to the limit go, later ones stay.</summary>
public class ValvaFenTests
{
    [Fact]
    public void RemovesRecordingsAndTablesUpToTheMonthLimit()
    {
        RecorderDb db = new RecorderDb("Val");
        string strArchive = Path.Combine(Path.GetTempPath(), "Val" + Guid.NewGuid().ToString("N"));
        // Ten months back crosses a Persian year: the limit month goes, the month after it stays.
        PersianCalendar pc = new PersianCalendar();
        int iMonths = pc.GetYear(DateTime.Now) * 12 + pc.GetMonth(DateTime.Now) - 1 - 10;
        string strLimit = (iMonths / 12).ToString("0000") + (iMonths % 12 + 1).ToString("00");
        string strAfter = ((iMonths + 1) / 12).ToString("0000") + ((iMonths + 1) % 12 + 1).ToString("00");
        foreach (string strMonth in new[] { strLimit, strAfter })
        {
            Directory.CreateDirectory(Path.Combine(strArchive, strMonth.Substring(0, 4), strMonth.Substring(4), "01"));
            File.WriteAllText(Path.Combine(strArchive, strMonth.Substring(0, 4), strMonth.Substring(4), "01", "a.wav"), "x");
            db.CallInfo("OfflineCallInfo_" + strMonth);
            db.Exec("CREATE TABLE [dbo].[CallCenterMessage_" + strMonth + "] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY)");
        }
        Directory.CreateDirectory(Path.Combine(strArchive, "1390", "12"));
        Directory.CreateDirectory(Path.Combine(strArchive, "CallCenterRecord", "1390"));
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(db.m_strConn);
        Assert.True(setting.NewIntSetting("389865ef-98fd-4c64-8e28-ad53c962c0a8", 10, 1));
        Assert.True(setting.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "127.0.0.1", 1));
        Assert.True(setting.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", strArchive, 1));

        Process p = db.Start("ValvaFen");
        try
        {
            Assert.True(RecorderDb.WaitFor(() => !Directory.Exists(Path.Combine(strArchive, strLimit.Substring(0, 4), strLimit.Substring(4))) && !Directory.Exists(Path.Combine(strArchive, "1390")), 60));
            Assert.True(File.Exists(Path.Combine(strArchive, strAfter.Substring(0, 4), strAfter.Substring(4), "01", "a.wav")));
            Assert.True(Directory.Exists(Path.Combine(strArchive, "CallCenterRecord", "1390")));
            Assert.True(RecorderDb.WaitFor(() => db.Scalar("select count(*) from INFORMATION_SCHEMA.TABLES where TABLE_NAME like '%" + strLimit + "'").ToString() == "0"));
            Assert.Equal("2", db.Scalar("select count(*) from INFORMATION_SCHEMA.TABLES where TABLE_NAME like '%" + strAfter + "'").ToString());
            // The tables are checked every 10 seconds, not in a loop that floods the log.
            string strLog = Directory.GetFiles(Path.Combine(RecorderDb.Bin, "Log", "ValvaFen"), "*.log", SearchOption.AllDirectories).OrderBy(File.GetLastWriteTime).Last();
            System.Threading.Thread.Sleep(2000);
            using (StreamReader r = new StreamReader(new FileStream(strLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
                Assert.True(r.ReadToEnd().Split('\n').Count(l => l.Contains("delete the tables before")) < 3);
            Assert.Contains("UpdateSetting!   : Update Setting from SQL", RecorderDb.Console(2031, new[] { "?" }));
            // The archive share goes away for a pass: cleanup goes on when it is back, and the passes keep their pace.
            Func<int> passes = () =>
            {
                using (StreamReader r = new StreamReader(new FileStream(strLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
                    return r.ReadToEnd().Split('\n').Count(l => l.Contains("delete the files before"));
            };
            int iPasses = passes();
            Directory.Move(strArchive, strArchive + "away");
            Directory.CreateDirectory(Path.Combine(strArchive + "away", "1391"));
            Assert.True(RecorderDb.WaitFor(() => passes() > iPasses, 40));
            System.Threading.Thread.Sleep(1000);
            Directory.Move(strArchive + "away", strArchive);
            Assert.True(RecorderDb.WaitFor(() => !Directory.Exists(Path.Combine(strArchive, "1391")), 40));
            Assert.True(passes() < iPasses + 5);
        }
        finally { p.Kill(); p.WaitForExit(); }
    }
}
