using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using MySql.Data.MySqlClient;
using Xunit;

/// <summary>The recorder archive started with its connection string: a recorder server that answers the discovery has its
/// recordings archived with their calls; the Asterisk CDR read over MySQL (a MariaDB server on 127.0.0.1:3306, user asterisk).</summary>
public class ValdaLinTests
{
    readonly RecorderDb m_Db = new RecorderDb("Val", true);
    readonly string m_strRoot = Path.Combine(Path.GetTempPath(), "Val" + Guid.NewGuid().ToString("N"));

    [Fact]
    public void ADiscoveredRecorderServerHasItsRecordingsArchivedWithTheirCalls()
    {
        string strRec = Path.Combine(m_strRoot, "rec"), strArch = Path.Combine(m_strRoot, "arch"), strMachine = Environment.MachineName;
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(m_Db.m_strConn);
        setting.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "127.0.0.1", 1);
        setting.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", strArch, 1);
        // An Asterisk path waits behind its licence, which refuses here.
        m_Db.Exec("insert into OfflineRecordServers (TF_Id, ServerName) values ('a0000000-0000-0000-0000-000000000001', 'pbx')");
        m_Db.Exec("insert into OfflineRecordServerPath (TF_Id, Path, UserName, Password, Type, IsActive, RecorderServerPointer) values ('" + Guid.NewGuid() + "', '/', 'u', '"
            + MSIEncryption.clsStringCipher.Encrypt("p", "ENCRYPTION_KEY_PLACEHOLDER") + "', 2, 1, 'a0000000-0000-0000-0000-000000000001')");
        Directory.CreateDirectory(Path.Combine(strRec, "day1"));
        // The 32-bit header follows the wave header; the 64-bit one closes the file, dated d/M/yyyy.
        File.WriteAllText(Path.Combine(strRec, "day1", "a.wav"), "RIFF\nSTARTSAVE: 20240320120000\nStopSAVE: 20240320120130\nServer: " + strMachine + "\nCard: 1\nChannel: 2\nCid: 0912\nCidType: FSK\n"
            + "RingCount: 3\nDTMF: 5\nDiallednumbers: 021123t45p6\nSubscribers: 7\nStartSaveType: BYCID\nStopSaveType: BYHOOK\nCallType: INCOMMING\nRef: r1\nvoice");
        File.WriteAllText(Path.Combine(strRec, "b.wav"), "RIFF\n\n\n\nvoice\n21/3/2024 14:30:05|Info|FileName:c2|Server:x|Card:0x1A|Channel:3\n21/3/2024 14:30:05|Save|Status:start|By:OffHook|Sampling:8KHz_8Bit_Alaw_Mono\n"
            + "21/3/2024 14:30:05|CallWindow|Status:start|CallType:Incoming_Call|x\n21/3/2024 14:30:07|Number|Type:FSK_CID|Value:0935\n21/3/2024 14:30:09|Number|Type:DTMF_Dial|Value:5\n21/3/2024 14:31:35|Save|Status:stop|By:OnHook|Sampling:8KHz_8Bit_Alaw_Mono\n6\nTelsa64\n");
        // A stop time that is no time of day fails the recording, which waits where it is.
        File.WriteAllText(Path.Combine(strRec, "d.wav"), "RIFF\nvoice\n21/3/2024 14:30:05|Info|FileName:d2|Server:x|Card:0x1A|Channel:3\n21/3/2024 14:30:05|Save|Status:start|By:OffHook|Sampling:8KHz_8Bit_Alaw_Mono\n"
            + "21/3/2024 24:00:00|Save|Status:stop|By:OnHook|Sampling:8KHz_8Bit_Alaw_Mono\n3\nTelsa64\n");

        Process p = m_Db.Start("ValdaLin");
        try
        {
            // The recorder server answers the finder's request from this machine with the folder it records into.
            using (UdpClient udp = new UdpClient())
                Assert.True(RecorderDb.WaitFor(() => udp.Send(Encoding.UTF8.GetBytes("THW:" + strMachine + "|" + strRec), 4 + strMachine.Length + 1 + strRec.Length, "127.0.0.1", 2001) > 0
                    && m_Db.Scalar("select count(*) from OfflineRecordServers where iType = 1 and ServerName = '" + strMachine + "'").ToString() == "1"));
            Assert.True(RecorderDb.WaitFor(() => m_Db.Scalar("select count(*) from sys.tables where name = 'OfflineCallInfo_140301'").ToString() == "1"
                && m_Db.Scalar("select count(*) from OfflineCallInfo_140301").ToString() == "2", 60));
            Assert.Equal(strRec + "|1|1", string.Join("|", m_Db.Fill("select Path, Type, IsActive from OfflineRecordServerPath where Path <> '/'").Rows[0].ItemArray));
            DataTable dt = m_Db.Fill("select FileName, StartSaveDatePersian, StartSaveTime, Duration, CallType, CallNumbers, CallerID, SaveType, IsProcessed, CallerIDType from OfflineCallInfo_140301 order by FileName");
            // The caller ID type stays that of the CID line when a dialled number follows it.
            Assert.Equal("c2|14030102|143005|90|Incoming_Call|5|0935|1|-1|FSK_CID", string.Join("|", dt.Rows[0].ItemArray));
            Assert.Equal("r1|14030101|120000|90|Incoming_Call|021123 DTMF : 456|0912|1|-1|FSK_CID", string.Join("|", dt.Rows[1].ItemArray));
            Assert.True(File.Exists(Path.Combine(strArch, "1403", "1403_01", "1403_01_02", strMachine, "Card 0x1a Channel 3", "c2.WAV")));
            Assert.True(File.Exists(Path.Combine(strArch, "1403", "1403_01", "1403_01_01", strMachine, "Card 0x1 Channel 2", "r1.WAV")));
            Assert.Equal(m_Db.Scalar("select TF_Id from OfflinePath where Path like '%Channel 2\\'").ToString(), m_Db.Scalar("select LocationID from OfflineCallInfo_140301 where FileName = 'r1'").ToString());
            string[] arrAnswer = RecorderDb.Console(2021, new[] { "LogLevel:1!", "?" }, 7);
            Assert.Contains("UpdateSetting!   : Update Setting from SQL", arrAnswer);
            Assert.Contains(arrAnswer, l => l.Contains("No license for Asterisk"));
            Assert.Equal(new[] { Path.Combine(strRec, "d.wav") }, Directory.GetFiles(strRec, "*", SearchOption.AllDirectories));
        }
        finally { p.Kill(); p.WaitForExit(); Directory.Delete(m_strRoot, true); }
    }

    [Fact]
    public void TheRecorderHeaderIsInsertedAfterTheWaveHeaderAndTheAudioStays()
    {
        string strWav = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".wav");
        File.WriteAllText(strWav, "RIFF" + new string(' ', 54) + "voice");
        typeof(ValdaLin.clsAsteriskManager).Assembly.GetType("ValdaLin.clsRSAsterisk").GetMethod("InsertIntoFile", BindingFlags.NonPublic | BindingFlags.Static)
            .Invoke(null, new object[] { strWav, 58L, Encoding.ASCII.GetBytes("Ref:r1") });
        Assert.Equal("RIFF" + new string(' ', 54) + "Ref:r1voice", File.ReadAllText(strWav));
        File.Delete(strWav);
        // A call that runs past midnight stops on the next day.
        Assert.Equal("20240321000100", typeof(ValdaLin.clsAsteriskManager).Assembly.GetType("ValdaLin.clsRSShare").GetMethod("GetStopSaveDateTime").Invoke(null, new object[] { "20240320235900", 120L }));
    }

    [Fact]
    public void TheNewestAsteriskCallIsReadFromItsCdrAndArchivedWithItsRecording()
    {
        const string strServer = "server=127.0.0.1;uid=asterisk;password=asterisk;";
        foreach (string strSql in new[] { "create database if not exists asteriskcdrdb", "drop table if exists asteriskcdrdb.cdr",
            "create table asteriskcdrdb.cdr (calldate datetime, src varchar(80), dst varchar(80), dcontext varchar(80), channel varchar(80), duration int, disposition varchar(45), uniqueid varchar(32), recordingfile varchar(255))",
            "insert into asteriskcdrdb.cdr values ('2024-03-20 12:00:00', '0912', '201', 'from-did-direct', 'SIP/201-0001', 30, 'ANSWERED', 'u1', '/x/a.wav'), "
            + "('2024-03-21 09:00:00', '0935', '202', 'from-did-direct', 'SIP/202-0002', 12, 'NO ANSWER', 'u2', '/x/b.wav')" })
            using (MySqlConnection con = new MySqlConnection(strServer))
            {
                con.Open();
                new MySqlCommand(strSql, con).ExecuteNonQuery();
            }
        Assembly asm = Assembly.LoadFrom(Path.Combine(RecorderDb.Bin, "ValdaLin.exe"));
        Type main = asm.GetType("ValdaLin.clsMain");
        main.GetField("g_LogMng").SetValue(null, new MSILog.clsLog("ValdaLinTests", false));
        string strLocal = m_strRoot + "/", strArch = Path.Combine(m_strRoot, "arch");
        // Nothing serves SFTP on this machine, so the recording can't be fetched and the CDR row stays for the next pass.
        ValdaLin.clsAsteriskManager.clsAsteriskCallInfo aci = new ValdaLin.clsAsteriskManager().GetAsteriskFile("127.0.0.1", "asterisk", "asterisk", ref strLocal);
        Assert.Equal("eMiss|0935|202|SIP/202|12", string.Join("|", aci.m_eCallType, aci.m_strCallerId, aci.m_strExtention, aci.m_strChannelName, aci.m_strDuration));
        DataTable dt = new DataTable();
        new MySqlDataAdapter("select uniqueid from cdr order by uniqueid", strServer + "database=asteriskcdrdb").Fill(dt);
        Assert.Equal("u1|u2", string.Join("|", dt.Rows.Cast<DataRow>().Select(r => r[0])));

        // The recording where the transfer puts it is archived with the CDR's call, under a new name and with a recorder header.
        File.WriteAllText(Path.Combine(m_strRoot, "2024", "03", "21", "b.wav"), "RIFF" + new string(' ', 60) + "voice");
        DraleDor.clsGeneralSetting setting = new DraleDor.clsGeneralSetting(m_Db.m_strConn);
        setting.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "127.0.0.1", 1);
        setting.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", strArch, 1);
        main.GetField("g_SqlMng").SetValue(null, Activator.CreateInstance(asm.GetType("ValdaLin.clsSqlManager"), m_Db.m_strConn));
        object archive = Activator.CreateInstance(asm.GetType("ValdaLin.clsArchive"), m_Db.m_strConn);
        Assert.True((bool)archive.GetType().GetMethod("ConnectToArchiveServer").Invoke(archive, null));
        archive.GetType().GetMethod("Archive").Invoke(archive, new object[] { Enum.ToObject(asm.GetType("ValdaLin.clsRecorderServerPath+eRecordServerType"), 2), 7, "127.0.0.1", strLocal, false, aci });
        DataTable call = m_Db.Fill("select FileName, CallType, CallerID, PRISubscriber, Duration, StartSaveTime, CallerIDType from OfflineCallInfo_140301");
        Assert.Equal("Missed_Call|0935|202|12|90000|Asterisk", string.Join("|", call.Rows[0].ItemArray.Skip(1)));
        string strArchived = Path.Combine(strArch, "1403", "1403_01", "1403_01_02", "127.0.0.1", "Card 0x1 Channel 1", call.Rows[0][0] + ".WAV");
        Assert.Contains("CidType:Asterisk" + Environment.NewLine + "RingCount:0" + Environment.NewLine, File.ReadAllText(strArchived));
        Assert.Equal("SIP/202", m_Db.Scalar("select Name from OfflineChannel"));
        Directory.Delete(m_strRoot, true);
    }
}
