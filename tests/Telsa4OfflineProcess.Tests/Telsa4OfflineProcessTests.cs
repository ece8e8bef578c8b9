using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using Xunit;

/// <summary>The offline post-processor started with its connection string on a monthly call table, and its DTMF rules.</summary>
public class Telsa4OfflineProcessTests
{
    [Fact]
    public void EachWaitingCallIsProcessedOnceAndFaxCallsWaitForTheirFlag()
    {
        RecorderDb db = new RecorderDb("Off", true);
        string strColumns = "[TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [ChannelID] [int] NULL, [RecordServerID] [int] NULL, [LocationID] [uniqueidentifier] NULL, [SaveType] [int] NULL, [IsFax] [int] NULL, [IsDeleted] [int] NULL, [IsProcessed] [int] NULL";
        foreach (string c in "FileName CallType Duration CallerID CallNumbers PRISubscriber StartSaveDatePersian StartSaveDataGregorian StartSaveTime OfflineTone OfflineCid Mdc".Split(' '))
            strColumns += ", [" + c + "] [nvarchar] (200) NULL";
        db.Exec("CREATE TABLE [dbo].[OfflineCallInfo_140501] (" + strColumns + ")");
        string strPath = Guid.NewGuid().ToString(), strDir = Path.Combine(Path.GetTempPath(), "Off" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(strDir);
        File.WriteAllText(Path.Combine(strDir, "m.MP3"), "ID3 recording");
        db.Exec("insert into OfflinePath (TF_Id, Path) values ('" + strPath + "', '" + strDir + "/')");
        db.Exec("insert into OfflineRecordServers (ServerID) values (1)");
        db.Exec("insert into OfflineChannel (ChannelID, OutputFileType, AGC, FaxDetection, MdcDetection) values (1, 6, 1, 0, 1), (2, 1, 1, 1, 0)");
        string strRow = "insert into OfflineCallInfo_140501 (TF_Id, ChannelID, RecordServerID, LocationID, FileName, SaveType, IsDeleted, IsProcessed) values ('{0}', {1}, 1, '" + strPath + "', '{2}', {3}, 0, -1)";
        // An MP3 at gain 1 needs no work; a missing WAV fails; a call on a fax channel waits until its IsFax flag is set.
        db.Exec(string.Format(strRow, "10000000-0000-0000-0000-000000000001", 1, "m", 6));
        db.Exec(string.Format(strRow, "10000000-0000-0000-0000-000000000002", 1, "gone", 1));
        db.Exec(string.Format(strRow, "10000000-0000-0000-0000-000000000003", 2, "fax", 1));
        new DraleDor.clsGeneralSetting(db.m_strConn).NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "127.0.0.1", 1);

        Process p = db.Start("Telsa4OfflineProcess");
        try
        {
            Assert.True(RecorderDb.WaitFor(() => db.Scalar("select count(*) from OfflineCallInfo_140501 where IsProcessed = -1").ToString() == "1"));
            Assert.Equal("1|0|-1", string.Join("|", db.Fill("select IsProcessed from OfflineCallInfo_140501 order by TF_Id").Rows.Cast<System.Data.DataRow>().Select(r => r[0])));
            Assert.True(File.Exists(Path.Combine(strDir, "m.MP3")));
            Assert.Contains("cs?              : Get ConnectionString", RecorderDb.Console(2025, new[] { "?" }));
        }
        finally { p.Kill(); p.WaitForExit(); Directory.Delete(strDir, true); }
    }

    [Fact]
    public void SilentSecondsAreCutFromBothEndsAndTheRestOfTheAudioStays()
    {
        // 16-bit 8 kHz PCM: 1 s silent, 1 s tone, 1 s silent, 0.4 s tone.
        byte[] tone = Enumerable.Repeat(new byte[] { 0xE8, 0x03 }, 8000).SelectMany(b => b).ToArray(), silence = new byte[16000];
        string strPcm = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".out");
        File.WriteAllBytes(strPcm, silence.Concat(tone).Concat(silence).Concat(tone.Take(6400)).ToArray());
        Type t = Assembly.LoadFrom(Path.Combine(RecorderDb.Bin, "Telsa4OfflineProcess.exe")).GetType("Telsa4OfflineProcess.clsSilenceDetection");
        object[] args = { strPcm, false, 0 };
        Assert.Equal(0, t.GetMethod("DetectSilenceInFile").Invoke(Activator.CreateInstance(t), args));
        Assert.Equal(1, args[2]);
        Assert.Equal(tone.Concat(tone.Take(6400)), File.ReadAllBytes(strPcm));
        File.Delete(strPcm);
    }

    [Theory]
    [InlineData("123T45p6", "123 DTMF : 456", "")]
    [InlineData("t123", "123", "")]
    [InlineData("d0912c55", "55", "0912")]
    [InlineData("0912#", "0912#", "")]
    public void DialledDigitsAreSplitFromKeyedDigitsAndCallerIds(string strDtmf, string strNumber, string strCid)
    {
        Type t = Assembly.LoadFrom(Path.Combine(RecorderDb.Bin, "Telsa4OfflineProcess.exe")).GetType("Telsa4OfflineProcess.clsProcess");
        object[] args = { strDtmf, "", "" };
        t.GetMethod("ProcessDtmf", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(FormatterServices.GetUninitializedObject(t), args);
        Assert.Equal(strNumber + "|" + strCid, args[1] + "|" + args[2]);
    }
}
