using System;
using System.Collections;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using Xunit;

/// <summary>The recording encryptor: its program waits behind the encryption licence, which refuses here; the steps behind it through its own classes.</summary>
public class QuateDorTests
{
    readonly RecorderDb m_Db = new RecorderDb("Qua");
    readonly string m_strFile = Path.Combine(Path.GetTempPath(), "Qua" + Guid.NewGuid().ToString("N"));

    public QuateDorTests()
    {
        m_Db.CallInfo("OfflineCallInfo_140501");
        m_Db.Exec("CREATE TABLE [dbo].[OfflinePath] ([TF_Id] [uniqueidentifier] NOT NULL PRIMARY KEY, [Path] [nvarchar] (500) NULL)");
        string strPath = Guid.NewGuid().ToString();
        m_Db.Exec("insert into OfflinePath (TF_Id, Path) values ('" + strPath + "', '" + Path.GetTempPath() + "')");
        m_Db.Exec("insert into OfflineCallInfo_140501 (TF_Id, LocationID, FileName, SaveType, IsDeleted, IsProcessed) values ('" + Guid.NewGuid() + "', '" + strPath + "', '" + Path.GetFileName(m_strFile) + "', 1, 0, 1)");
        File.WriteAllText(m_strFile + ".WAV", "RIFF recording");
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(m_Db.m_strConn);
        Assert.True(setting.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "127.0.0.1", 1));
        Assert.True(setting.NewIntSetting("449c9009-c3ca-43e9-bca4-ec73a376660f", 1, 1));
        Assert.True(setting.NewStrSetting_WithEncription("77fb3248-3a3d-4a4f-8f9d-18bd2f5609b4", "recording key", 1));
    }

    [Fact]
    public void WithoutTheEncryptionLicenceNoRecordingIsTouched()
    {
        Process p = m_Db.Start("QuateDor");
        try
        {
            string[] arrAnswer = RecorderDb.Console(2029, new[] { "LogLevel:1!", "?" }, 22);
            Assert.Contains("cs?              : Get ConnectionString", arrAnswer);
            Assert.Contains(arrAnswer, l => l.Contains("NO LICENSE FOR ENCRYPTION"));
            Assert.Equal("RIFF recording", File.ReadAllText(m_strFile + ".WAV"));
            Assert.Equal(DBNull.Value, m_Db.Scalar("select IsEncrypt from OfflineCallInfo_140501"));
        }
        finally { p.Kill(); p.WaitForExit(); }
    }

    [Fact]
    public void TheStepsBehindTheLicenceEncryptEachWaitingRecordingOnce()
    {
        Type sql = Assembly.LoadFrom(Path.Combine(RecorderDb.Bin, "QuateDor.exe")).GetType("QuateDor.clsSqlManager");
        object mng = Activator.CreateInstance(sql, m_Db.m_strConn);
        Assert.False((bool)sql.GetMethod("HasLicence").Invoke(mng, null));
        IList list = (IList)sql.GetMethod("ReadCallInfo").Invoke(mng, new object[] { "OfflineCallInfo_140501" });
        string strPath = (string)list[0].GetType().GetField("m_strPath").GetValue(list[0]);
        Assert.Equal(m_strFile + ".WAV", strPath);
        string strErr = "";
        Assert.True(MSIEncryption.clsNorvivexFileCipher.Encrypt(strPath, (string)sql.GetMethod("GetEncryptionKey").Invoke(mng, null), ref strErr), strErr);
        Assert.NotEqual("RIFF recording", File.ReadAllText(strPath));
        Assert.True((bool)sql.GetMethod("UpdateCallInfo").Invoke(mng, new object[] { "OfflineCallInfo_140501", list[0].GetType().GetField("m_strTF_Id").GetValue(list[0]), 1 }));
        Assert.Empty((IList)sql.GetMethod("ReadCallInfo").Invoke(mng, new object[] { "OfflineCallInfo_140501" }));
    }
}
