using System;
using System.Collections.Concurrent;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using BRIREVEL;
using LanriLio;
using WelneNex;
using Generals;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

// The service started once, with no card, as mono-service starts it; clients talk to it on loopback.
public class ServiceFixture : IDisposable
{
    public ServiceFixture()
    {
        CMainControl.m_iTcpMessagePort = 37711;
        CMainControl.m_iTcpClientInfoPort = 37712;
        File.Delete(CGeneral.GetTarget() + "Config\\THW64\\THW64MessageConfig.xml");
        new CMainControl().Start();
        Thread.Sleep(300);
    }

    public void Dispose() { CMainControl.Mc.Stop(); }
}

public class ServiceTests : IClassFixture<ServiceFixture>
{
    internal static bool WaitFor(Func<bool> f, int iTries = 100)
    {
        for (int i = 0; i < iTries && !f(); i++) Thread.Sleep(50);
        return f();
    }

    internal static string Ask(int iPort, string strMsg, string strExpected)
    {
        var client = new clsTcpClient("127.0.0.1", iPort, "telsa");
        var rec = new ConcurrentQueue<string>();
        client.m_eventReceived += m => rec.Enqueue(m);
        try
        {
            Thread.Sleep(500);
            client.SendMsg(strMsg);
            WaitFor(() => rec.Any(m => m.Contains(strExpected)));
            return rec.FirstOrDefault(m => m.Contains(strExpected));
        }
        finally { client.Disconnect(); }
    }

    [Fact]
    public void AboutAndServerInfoAreAnsweredOnLoopback()
    {
        Assert.Equal("Card:- | Service:- | TelsaRecorder | About | Version: 14000505", Ask(37711, "Card:-|Service:-|TelsaRecorder|About|?", "About"));
        string info = Ask(37712, "all", ">Info>");
        Assert.StartsWith(Environment.MachineName + ">Info>{\"ServerName\":\"" + Environment.MachineName + "\"", info);
        Assert.Contains("\"DeviceList\":[]", info);
    }

    [Fact]
    public void SettingIsKeptInConfigAndSavedToSql()
    {
        string strOld = new ZendeZa.clsXmlSearch().GetLastConnectionString(), log = "";
        string master = "Data Source=127.0.0.1,Port;Initial Catalog=master;User ID=sa;Password=sa;Encrypt=false".Replace(",Port", "," + (Environment.GetEnvironmentVariable("SQL_PORT") ?? "1433"));
        string db = "WelneNex" + DateTime.Now.Ticks, cs = master.Replace("master", db);
        Query(master, "create database " + db);
        Query(cs, "create table OfflineRecordServers (TF_Id int, ServerName nvarchar(100)); " +
                  "create table tblHW64Config (TF_Id int identity(1,1) primary key, RecorderServerPointer int, SubjectName nvarchar(100), CardJumper nvarchar(30), " +
                  "IndexNum nvarchar(10), DataName nvarchar(100), DataValue nvarchar(100), DataValueName nvarchar(100)); " +
                  "insert into OfflineRecordServers (TF_Id, ServerName) values (7, @Name)", new SqlParameter("@Name", Environment.MachineName));
        Assert.True(new ZendeZa.clsXmlSearch().SetLastConnectionString(cs, ref log), log);
        try
        {
            string tone = CGeneral.GetTarget() + "Dtmf\\5-40-80-30.raw";
            File.Delete(tone);
            Assert.Contains("OnTime: 50 | OffTime: 100", Ask(37711, "Card:-|Service:-|TelsaRecorder|DtmfSetting|?", "DtmfSetting"));
            Ask(37711, "Card:-|Service:-|TelsaRecorder|DtmfSetting|OnTime: 40|OffTime: 80|High: 30|Low: 200", "none");
            Assert.Contains("OnTime: 40 | OffTime: 80", Ask(37711, "Card:-|Service:-|TelsaRecorder|DtmfSetting|?", "DtmfSetting"));
            Assert.Equal((80 + 30) * 8, new FileInfo(tone).Length);
            Thread.Sleep(1500);
            Ask(37711, "Card:-|Service:-|TelsaRecorder|SQLConfig|Command: XmlToSql", "none");
            Assert.Equal("40", Query(cs, "select DataValue from tblHW64Config where SubjectName = 'DtmfSetting' and DataName = 'OnTime'").Rows[0][0]);
        }
        finally { new ZendeZa.clsXmlSearch().SetLastConnectionString(strOld, ref log); }
    }

    static DataTable Query(string cs, string sql, params SqlParameter[] ps)
    {
        var dt = new DataTable();
        var sda = new SqlDataAdapter(sql, cs);
        sda.SelectCommand.Parameters.AddRange(ps);
        sda.Fill(dt);
        return dt;
    }
}

// The service run by mono-service (--debug keeps it in the foreground, a child the test waits for)
// with two simulated cards, each re-enumerating after its firmware download: stopped by its lock
// file's pid, the process ends.
public class ServiceProcessTests
{
    [Fact]
    public void ServiceProcessEndsAfterItsStop()
    {
        string strLock = Path.GetTempFileName();
        File.Delete(strLock);
        var psi = new ProcessStartInfo("mono-service", "--debug -l:" + strLock + " WelneNex.exe") { WorkingDirectory = Path.GetDirectoryName(typeof(CMainControl).Assembly.Location), UseShellExecute = false };
        psi.EnvironmentVariables["CYUSB_SIMULATED_CARDS"] = "2";
        Process p = Process.Start(psi);
        try
        {
            // Until a card is listed with its channels, after its firmware download (the answer's
            // first read holds the first card); one listed before it has none.
            Assert.True(ServiceTests.WaitFor(() =>
            {
                string info = ServiceTests.Ask(2027, "all", ">Info>") ?? "";
                return info.Split(new[] { "CardJumper_UInt64" }, StringSplitOptions.None).Length >= 3 && !info.Contains("\"ReadChannelList\":[]");
            }, 60));
            Process.Start("kill", File.ReadAllText(strLock)).WaitForExit();
            Assert.True(p.WaitForExit(15000));
        }
        finally
        {
            if (!p.HasExited) p.Kill();
            File.Delete(strLock);
        }
    }
}

public class WriteJobTests
{
    // The shipped _Silence_.wav plays first: 127 bytes of A-law silence (0xd5) in the first frame.
    [Fact]
    public void OnceFilePlaysSilenceThenTheFileThenFallsBackToSilence()
    {
        string path = Path.GetTempFileName(), strLogDir = path + ".log/";
        File.WriteAllBytes(path, Enumerable.Range(0, 300).Select(i => (byte)i).ToArray());
        var logGeneral = CMainControl.m_logGeneral;
        CMainControl.m_logGeneral = new MSILog.clsLog(strLogDir, "Write", "log", false, false, 0);
        var job = new CWrite.CBufferJob();
        job.Start(0, CWrite.CBufferJob.eMode.Once_File, 0, path);
        var frames = Enumerable.Range(0, 4).Select(i => job.CreateBuff()).ToList();
        CMainControl.m_logGeneral.Close();
        CMainControl.m_logGeneral = logGeneral;
        Assert.DoesNotContain("not exist to write", File.ReadAllText(strLogDir + "Write.log"));
        Assert.All(frames[0].Take(127), b => Assert.Equal(0xd5, b));
        Assert.Equal(Enumerable.Range(0, 300).Select(i => (byte)i), frames.Skip(1).SelectMany(f => f).Take(300));
        Assert.All(job.CreateBuff(), b => Assert.Equal(0xd5, b));
        for (int i = 0; i < 14; i++) job.CreateBuff();
        Assert.False(job.HasJob());
    }

    // A second Once_File sent while the first one's 0xd5 frames run plays at once.
    [Fact]
    public void OnceFileSentDuringTheSilenceAfterAnotherIsPlayed()
    {
        string path = Path.GetTempFileName();
        File.WriteAllBytes(path, Enumerable.Range(0, 256).Select(i => (byte)i).ToArray());
        var job = new CWrite.CBufferJob();
        job.Start(0, CWrite.CBufferJob.eMode.Once_File, 0, path);
        for (int i = 0; i < 5; i++) job.CreateBuff();
        job.Start(0, CWrite.CBufferJob.eMode.Once_File, 0, path);
        Assert.Equal(File.ReadAllBytes(path), job.CreateBuff().Concat(job.CreateBuff()));
    }
}

// The service started once with one CyUSB stand-in card (its pipes report the card's structure
// once), found, loaded with firmware, numbered and its structure applied.
public class SimulatedCardFixture : IDisposable
{
    public readonly CMainControl Mc;

    public SimulatedCardFixture()
    {
        Environment.SetEnvironmentVariable("CYUSB_SIMULATED_CARDS", "1");
        CMainControl.m_iTcpMessagePort = 37713;
        CMainControl.m_iTcpClientInfoPort = 37714;
        Mc = new CMainControl();
        Mc.Start();
        Assert.True(ServiceTests.WaitFor(() => Mc.GetDeviceList().Any(d => d.DeviceInfo.ReadBuffChList.Count == 4), 400));
    }

    public void Dispose()
    {
        Mc.Stop();
        Environment.SetEnvironmentVariable("CYUSB_SIMULATED_CARDS", null);
    }
}

public class SimulatedCardTests : IClassFixture<SimulatedCardFixture>
{
    readonly CMainControl mc;
    public SimulatedCardTests(SimulatedCardFixture fixture) { mc = fixture.Mc; }

    // Once a client turns Rd1 on, each 12 KB frame holds Rd1, Rd2 and Rd3 in turn.
    [Fact]
    public void SimulatedCardIsNumberedAndItsVoiceChannelsReachTheDeviceFrames()
    {
        var client = new clsTcpClient("127.0.0.1", 37713, "telsa");
        try
        {
            CDevice card = Assert.Single(mc.GetDeviceList());
            Assert.Equal(1, card.DeviceInfo.CardJumper_Int);
            Assert.Equal(new[] { 0, 1, 2, 3 }, card.DeviceInfo.ReadVoiceChannelList.Select(ch => ch.ChannelIndex));
            client.SendMsg("Card:1|Service:-|TelsaRecorder|CardIO|IO: RdVoice|Status: On");
            Assert.True(ServiceTests.WaitFor(() => card.DeviceInfo.HasRead1));
            CReadBuffer reader = card.DeviceWriteBuffer.CreateReader();
            reader.Init();
            byte[] frame = new byte[3 * 4096];
            Assert.True(ServiceTests.WaitFor(() => reader.Pop(ref frame, frame.Length) == CWriteBuffer.QUEUE_NOERROR));
            int iLeft = card.DeviceInfo.ReadVoiceChannelList[0].LeftBufferIndex * 128;
            Assert.Contains(frame.Skip(iLeft).Take(128), b => b != 0xd5);
            Assert.All(frame.Skip(4096).Take(128), b => Assert.Equal(0xd5, b));
        }
        finally
        {
            client.Disconnect();
        }
    }

    static void Send(CDevice card, string strLine)
    {
        CPacketFunction.ReceiveFromClient(card, null, new CMsgPacket(null, CMsgPacket.eTypeProject.Service, CMsgPacket.eTypeProject.Client, CMainControl.Mc._XmlGroupSubject.GroupList, strLine));
    }

    // A channel recorded through the service's own packet router, as a client's text lines reach
    // it: Save Start answers with the recording's file name and the WAV file grows from the card's
    // tone, its bytes so far playable while it records; Save Stop keeps it with its sizes
    // completed; a Save value the schema doesn't list is refused.
    [Fact]
    public void SaveRecordsAChannelToAWavFileUntilStopped()
    {
        var client = new clsTcpClient("127.0.0.1", 37713, "telsa");
        var rec = new ConcurrentQueue<string>();
        client.m_eventReceived += m => rec.Enqueue(m);
        try
        {
            CDevice card = mc.GetDeviceList()[0];
            Send(card, "Card:1|Channel:2|TelsaRecorder|Save|Status: 5");
            Assert.Empty(mc.m_listFileRecording);
            Send(card, "Card:1|Service:-|TelsaRecorder|CardIO|IO: RdVoice|Status: On");
            Thread.Sleep(500);
            Send(card, "Card:1|Channel:2|TelsaRecorder|Save|Status: Start");
            string strName = Assert.Single(mc.m_listFileRecording).m_strFileName;
            Assert.True(ServiceTests.WaitFor(() => rec.Any(m => m.Contains("Card:0x1 | Channel:2 | TelsaRecorder | RecordingFileName | FileName: " + strName))));
            string strFile = CGeneral.GetTarget() + "Dump/" + strName + ".wav";
            Assert.True(ServiceTests.WaitFor(() => File.Exists(strFile) && new FileInfo(strFile).Length > 8000));
            var live = new MemoryStream();
            using (var f = new FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)) f.CopyTo(live);
            Assert.Equal(live.Length - 44, ReadWav(new MemoryStream(live.ToArray())).Length);
            Send(card, "Card:1|Channel:2|TelsaRecorder|Save|Status: Stop");
            Assert.Empty(mc.m_listFileRecording);
            long lLength = new FileInfo(strFile).Length;
            Thread.Sleep(500);
            Assert.Equal(lLength, new FileInfo(strFile).Length);
            byte[] data = ReadWav(File.OpenRead(strFile));
            Assert.Equal(lLength - 44, data.Length);
            Assert.Contains(data, b => b != 0xd5);
        }
        finally
        {
            client.Disconnect();
        }
    }

    // An A-law, 8000 Hz WAV of the channel's one buffer; its data as NAudio plays it.
    static byte[] ReadWav(Stream s)
    {
        using (var wav = new NAudio.Wave.WaveFileReader(s))
        {
            Assert.Equal(NAudio.Wave.WaveFormat.CreateALawFormat(8000, 1), wav.WaveFormat);
            var data = new MemoryStream();
            wav.CopyTo(data);
            return data.ToArray();
        }
    }
}
