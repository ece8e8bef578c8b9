using System;
using System.Diagnostics;
using System.IO;
using Xunit;

/// <summary>The re-processing program started with its connection string: recordings of a "Reprocess" path move into the archive with a call row each.</summary>
public class CalneNexTests
{
    [Fact]
    public void MovesRecordingsIntoTheArchiveAndWritesTheirCalls()
    {
        RecorderDb db = new RecorderDb("Cal", true);
        string strRoot = Path.Combine(Path.GetTempPath(), "Cal" + Guid.NewGuid().ToString("N")), strRec = Path.Combine(strRoot, "rec"), strArch = Path.Combine(strRoot, "arch");
        string strColumns = "[TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY";
        foreach (string c in "CallID IsProccesedMsg RecordServerID CardID ChannelID LocationID FileName SaveType StartSaveDatePersian StartSaveDataGregorian StartSaveTime PersianStartSaveDateTime GregorianStartSaveDateTime WeekDay StartSaveMode EndSaveMode RingCount Duration CallType FilesCount CallNumbers CallerID CallerIDType Played PlayLock IsDeleted IsProcessed IsArchived PalsNumber PRICallerID PRINumber PRISubscriber Refrence".Split(' '))
            strColumns += ", [" + c + "] [nvarchar] (200) NULL";
        db.Exec("CREATE TABLE [dbo].[OfflineCallInfo_140301] (" + strColumns + ")");
        db.Exec("insert into OfflineRecordServers (TF_Id, ServerName, IsActive, iType) values ('a0000000-0000-0000-0000-000000000001', '127.0.0.1', 1, 1)");
        db.Exec("insert into OfflineRecordServerPath (TF_Id, Path, UserName, Password, Type, IsActive, RecorderServerPointer) values ('" + Guid.NewGuid() + "', '" + strRec + "', 'u', '"
            + MSIEncryption.clsStringCipher.Encrypt("p", "DECRYPTION_KEY_PLACEHOLDER") + "', 4, 1, 'a0000000-0000-0000-0000-000000000001')");
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(db.m_strConn);
        Assert.True(setting.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", strArch, 1));
        Assert.True(setting.NewStrSetting_WithoutEncription("7b2c73eb-32b2-473f-9c2e-89909d9449c5", Path.Combine(strRoot, "backup"), 1));
        Assert.True(setting.NewIntSetting("6309224e-0564-4af2-8d58-8b3ef680f5b6", 1, 1));
        Assert.True(setting.NewIntSetting("56c88168-0c93-4073-b88a-e99a0fe70b62", 1, 1));
        Directory.CreateDirectory(Path.Combine(strRec, "day1"));
        // A missed call that began on the caller ID and ended by the hook counts as incoming; t and p mark DTMF digits.
        File.WriteAllText(Path.Combine(strRec, "day1", "a.wav"), "RIFF\nSTARTSAVE: 20240320120000\nStopSAVE: 20240320120130\nServer: 127.0.0.1\nCard: 1\nChannel: 2\nCid: 0912\nCidType: FSK\nRingCount: 3\n"
            + "DTMF: 5\nDiallednumbers: 021123t45p6\nSubscribers: 7\nStartSaveType: BYCID\nStopSaveType: BYHOOK\nCallType: MISSED\nRef: r1\nvoice");
        File.WriteAllText(Path.Combine(strRec, "b.wav"), "no header");

        Process p = db.Start("CalneNex");
        try
        {
            string strMoved = Path.Combine(strArch, "1403", "1403_01", "1403_01_01", "127.0.0.1", "Card1Channel2", "a.wav");
            Assert.True(RecorderDb.WaitFor(() => File.Exists(strMoved) && File.Exists(Path.Combine(strArch, "127.0.0.1", "BadFormat", "b.wav")) && !Directory.Exists(Path.Combine(strRec, "day1")), 60));
            Assert.True(RecorderDb.WaitFor(() => db.Fill("select * from OfflineCallInfo_140301").Rows.Count == 1));
            Assert.Equal("a|17|021123 DTMF : 456|0912|2|90|1", string.Join("|", db.Fill("select FileName, CallType, CallNumbers, CallerID, CallerIDType, Duration, IsProcessed from OfflineCallInfo_140301").Rows[0].ItemArray));
            Assert.Equal("127.0.0.1:Card1Channel2", db.Scalar("select Name from OfflineChannel where ChannelNum = 2"));
            Assert.Equal(db.Scalar("select TF_Id from OfflinePath where Type = 1").ToString(), db.Scalar("select LocationID from OfflineCallInfo_140301").ToString());
            Assert.Contains("LogLevel:i! -> Set Log Level to i, i=0, 1, 2, if i=0 means no TCP", RecorderDb.Console(2032, new[] { "?" }));
        }
        finally { p.Kill(); p.WaitForExit(); Directory.Delete(strRoot, true); }
    }
}
