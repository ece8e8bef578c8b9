using System;
using System.Diagnostics;
using System.IO;
using NAudio.Wave;
using Xunit;

/// <summary>The MP3 converter program, started as TelsaServer starts it, on one recorded mono call.</summary>
public class NorlaTorTests
{
    [Fact]
    public void AMonoCallOnAConvertingChannelBecomesAnMp3AndIsMarked()
    {
        RecorderDb db = new RecorderDb("Nor", true);
        string strDir = Path.Combine(Path.GetTempPath(), "Nor" + Guid.NewGuid().ToString("N")) + "/";
        Directory.CreateDirectory(strDir);
        string strLocation = Guid.NewGuid().ToString();
        db.Exec("insert into OfflineLocation values ('" + strLocation + "', '" + strDir + "', '', 1, 2)");
        db.Exec("insert into OfflineChannel (ChannelID, FaxDetection) values (7, 1)");
        db.Exec("insert into OfflineChannel (ChannelID, FaxDetection) values (8, 0)");
        db.Exec("insert into OfflineRecordServers (ServerID, ServerName) values (3, '')");
        db.Exec("insert into OfflineCallInfo (TF_Id, ChannelID, LocationID, RecordServerID, FileName, SaveType, IsFax) values ('" + Guid.NewGuid() + "', 7, '" + strLocation + "', 3, 'a', 1, null)");
        db.Exec("insert into OfflineCallInfo (TF_Id, ChannelID, LocationID, RecordServerID, FileName, SaveType, IsFax) values ('" + Guid.NewGuid() + "', 8, '" + strLocation + "', 3, 'b', 1, null)");
        db.Exec("insert into OfflineCallInfo (TF_Id, ChannelID, LocationID, RecordServerID, FileName, SaveType, IsFax) values ('" + Guid.NewGuid() + "', 7, '" + strLocation + "', 3, 'c', 1, null)");
        Assert.True(new DraleDor.clsGeneralSetting(db.m_strConn).NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "local", 1));
        foreach (string strName in new[] { "card1channel2a", "card1channel2b" })
            foreach (string strExt in new[] { ".WAV", ".out" })
                using (WaveFileWriter w = new WaveFileWriter(strDir + strName + strExt, new WaveFormat(8000, 16, 1)))
                    w.Write(new byte[16000], 0, 16000);
        // Call c has no .out, so it fails and keeps its WAV save type.
        File.Copy(strDir + "card1channel2b.WAV", strDir + "card1channel2c.WAV");

        Process p = db.Start("NorlaTor");
        try
        {
            Assert.True(RecorderDb.WaitFor(() => db.Fill("select * from OfflineCallInfo where IsFax is not null").Rows.Count > 1));
            Assert.Equal(6, Convert.ToInt32(db.Scalar("select SaveType from OfflineCallInfo where ChannelID=7 and IsFax=1")));
            Assert.True(File.Exists(strDir + "card1channel2a.mp3"));
            Assert.False(File.Exists(strDir + "card1channel2a.WAV") || File.Exists(strDir + "card1channel2a.out"));
            Assert.True(File.Exists(strDir + "card1channel2b.WAV"));
            Assert.Equal(1, Convert.ToInt32(db.Scalar("select SaveType from OfflineCallInfo where FileName='c' and IsFax=2")));
            Assert.Equal(DBNull.Value, db.Scalar("select IsFax from OfflineCallInfo where ChannelID=8"));
        }
        finally { p.Kill(); p.WaitForExit(); }
    }
}
