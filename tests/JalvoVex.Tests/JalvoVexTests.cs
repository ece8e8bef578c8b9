using System;
using System.Collections;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Linq;
using System.Threading;
using DraleDor;
using JalvoVex;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>The call-centre link service on this Persian month's message table, its links set as the settings screen (010) saves them.</summary>
public class JalvoVexTests
{
    const string Line = "03/15/24 10:28:30AM 101 6 02188776655 00:01:30";
    readonly RecorderDb m_Db = new RecorderDb("Jal", true);
    readonly string m_strTable, m_strArchive = Path.Combine(Path.GetTempPath(), "Jal" + Guid.NewGuid().ToString("N"));

    public JalvoVexTests()
    {
        PersianCalendar pc = new PersianCalendar();
        m_strTable = "CallCenterMessage_" + pc.GetYear(DateTime.Now).ToString("0000") + pc.GetMonth(DateTime.Now).ToString("00");
        m_Db.CallCenter(m_strTable);
        // Channels whose call-centre Co the service keeps in step.
        m_Db.Exec("insert into OfflineChannel (RecordServerID, CardID, ChannelNum, Name, CallCenterCo) values (1, 1, 1, 'Line 1', '6'); insert into OfflineChannel (RecordServerID, CardID, ChannelNum, Name) values (1, 1, 2, 'Line 2')");
        clsGeneralSetting s = new clsGeneralSetting(m_Db.m_strConn);
        Assert.True(s.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "localhost", 1));
        Assert.True(s.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", m_strArchive, 1));
    }

    string Link(string strType, string strPort, params int[] arrSettings)
    {
        string strId = Guid.NewGuid().ToString();
        m_Db.Exec("insert into CallCenterPhysicalLayer (TF_Id, PortType, Port, ComputerName) values ('" + strId + "', '" + strType + "', '" + strPort + "', '" + Environment.MachineName + "')");
        m_Db.Exec("insert into CallCenterFormat (TF_Id, PhysicalLayerId, chPatternName, chPatternKey, chPatternFormat, iDirection) values ('" + Guid.NewGuid() + "', '" + strId + "', 'Default', '', ':DATE_mdy:,:TIME_S:,:EXT:,:CO:,:CALLNUM:,:DURATION:', 1)");
        string[] arrKeys = strType == "SerialPort"
            ? new[] { "f3ee8ae4-c905-4cce-89b7-a13f806b5d43", "572be68c-e540-4f19-9555-ab310297a0b3", "7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72", "67589098-c9a5-449d-a22f-c956f387dd2c", "950939d4-da2b-41c0-9f68-56d6837cca45", "77e505f8-b8c3-4306-89be-f0dfff67d649" }
            : new[] { "f878b3b0-d4c4-4ec4-9d56-3c521e2ee6d5", "8550bf24-628a-424e-b763-570ff662b617" };
        clsGeneralSetting s = new clsGeneralSetting(m_Db.m_strConn);
        for (int i = 0; i < arrKeys.Length; i++) Assert.True(s.NewIntSetting(arrKeys[i], arrSettings[i], strId, 1));
        return strId;
    }

    bool Landed(string strId, string strLine = Line) => RecorderDb.WaitFor(() => m_Db.Fill("select * from " + m_strTable + " where RawMessage = '" + strLine + "' and Ext = '101' and PhysicalLayerId = '" + strId + "'").Rows.Count == 1);

    static Process Start(string strFile, string strArgs)
    {
        ProcessStartInfo psi = new ProcessStartInfo(strFile, strArgs) { WorkingDirectory = RecorderDb.Bin, UseShellExecute = false };
        psi.EnvironmentVariables["MONO_IOMAP"] = "all";
        psi.EnvironmentVariables["LD_PRELOAD"] = Path.Combine(RecorderDb.Bin, "libptysignals.so");
        return Process.Start(psi);
    }

    [Fact]
    public void ServiceStoresLinesOfASerialPortAndForwardsThem()
    {
        string strPty = "/tmp/jalvovex" + Guid.NewGuid().ToString("N").Substring(0, 6), strLock = strPty + ".lock", strOld = new ZendeZa.clsXmlSearch().GetLastConnectionString(), log = "";
        // The PBX is a device: a pseudo-terminal pair stands for the serial cable.
        Process pty = Start("socat", "pty,raw,echo=0,link=" + strPty + "A pty,raw,echo=0,link=" + strPty + "B");
        Assert.True(RecorderDb.WaitFor(() => File.Exists(strPty + "B")));
        string strId = Link("SerialPort", strPty + "A", 1, 19200, 8, 2, 2, 1);
        Process service = null, decoder = null;
        BRIREVEL.clsTcpClient raw = null;
        try
        {
            Assert.True(new ZendeZa.clsXmlSearch().SetLastConnectionString(m_Db.m_strConn, ref log), log);
            service = Start("mono-service", "-l:" + strLock + " --no-daemon JalvoVex.exe");
            Assert.True(RecorderDb.WaitFor(() => (raw = new BRIREVEL.clsTcpClient("127.0.0.1", 3023, "norvivex")).IsConnected));
            new ZendeZa.clsXmlSearch().SetLastConnectionString(strOld, ref log);
            var got = new System.Collections.Concurrent.ConcurrentQueue<string>();
            raw.m_eventReceived += m => got.Enqueue(m);
            Thread.Sleep(3000);
            using (FileStream f = new FileStream(strPty + "B", FileMode.Open, FileAccess.Write))
            {
                byte[] b = System.Text.Encoding.ASCII.GetBytes(Line + "\r\n");
                f.Write(b, 0, b.Length);
            }
            Assert.True(Landed(strId));
            Assert.True(RecorderDb.WaitFor(() => got.Contains(strId + "||" + Line)));
            // A changed setting reopens the port while its reader waits for a character; past the first line (of which that reader may
            // take the one character it waits for), the lines are read whole, by one reader.
            m_Db.Exec("update TF_GeneralSetting set intValue = 9600 where TFPointer = '572be68c-e540-4f19-9555-ab310297a0b3'");
            RecorderDb.Console(2023, new[] { "UpdateSetting!" }, 4);
            using (FileStream f = new FileStream(strPty + "B", FileMode.Open, FileAccess.Write))
                foreach (char c in Line + "\r\n" + Line.Replace("101 6", "101 8") + "\r\n" + Line.Replace("101 6", "101 9") + "\r\n")
                {
                    f.WriteByte((byte)c);
                    f.Flush();
                    Thread.Sleep(20);
                }
            Assert.True(Landed(strId, Line.Replace("101 6", "101 8")) && Landed(strId, Line.Replace("101 6", "101 9")));
            // The call-centre decoder (024) takes the stored line from there.
            decoder = m_Db.Start("Telsa4CallCenterDecoder");
            Assert.True(RecorderDb.WaitFor(() => m_Db.Scalar("select Status from " + m_strTable).ToString() == "1"));
        }
        finally
        {
            if (raw != null) raw.Disconnect();
            foreach (Process p in new[] { decoder, service, pty }) if (p != null && !p.HasExited) { p.Kill(); p.WaitForExit(); }
            new ZendeZa.clsXmlSearch().SetLastConnectionString(strOld, ref log);
            File.Delete(strLock);
        }
    }

    [Fact]
    public void UpdateSettingStartsATcpLinkThatAnswersThePasswordPromptAndStoresLines()
    {
        // The TCP links run only with the call-centre TCP licence, which refuses here: the test begins behind that check, with the reader the service would make.
        Type svr = typeof(svrNorvivexCallCenterPhsicalLayer), reader = svr.Assembly.GetType("JalvoVex.clsReadFromTcp");
        svrNorvivexCallCenterPhsicalLayer.m_strConnectionString = m_Db.m_strConn;
        svrNorvivexCallCenterPhsicalLayer.m_Log = new PELRAVELLog.clsLog("JalvoVexTests", false, 0);
        svrNorvivexCallCenterPhsicalLayer.m_Database = new JalvoVex.clsDatabase(m_Db.m_strConn);
        svrNorvivexCallCenterPhsicalLayer.m_TcpRawMessageReporter = new BRIREVEL.clsTcpServer(Ports.FreePort(), "raw", "norvivex");
        svrNorvivexCallCenterPhsicalLayer.m_WriteToTcp = new clsWriteToTcp(false);
        TcpListener pbx = new TcpListener(IPAddress.Loopback, 0);
        pbx.Start();
        string strId = Link("TcpIp", "127.0.0.1", 1, ((IPEndPoint)pbx.LocalEndpoint).Port);
        Assert.True(new clsGeneralSetting(m_Db.m_strConn).NewStrSetting_WithoutEncription("164956ae-7302-496b-90b1-093defa2c551", "PCCSMDR", strId, 1));
        object tcp = Activator.CreateInstance(reader, true);
        ((IList)svr.GetField("m_arrTcp", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null)).Add(tcp);
        ((IList)svr.GetField("m_arrCallCenterTcp", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null)).Add(svrNorvivexCallCenterPhsicalLayer.m_Database.m_CallCenterPhysicalLayerMng.GetTcp()[0]);
        TcpListener l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        TcpClient console = new TcpClient("127.0.0.1", ((IPEndPoint)l.LocalEndpoint).Port);
        try
        {
            svr.GetMethod("m_TcpServer_Rec", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { new BRIREVEL.clsAcceptableClient(l.AcceptTcpClient(), 1, ""), "UpdateSetting!" });
            using (TcpClient link = pbx.AcceptTcpClient())
            {
                StreamReader r = new StreamReader(link.GetStream());
                StreamWriter w = new StreamWriter(link.GetStream()) { AutoFlush = true };
                Assert.Equal("SMDR", r.ReadLine());
                w.Write("Password:\r\n");
                Assert.Equal("PCCSMDR", r.ReadLine());
                w.Write(Line + "\r\n");
                Assert.True(Landed(strId));
                // Each link also reads the day files dropped in its folder of the archive, as year\month\day\file of "<link>>><line>" lines.
                PersianCalendar pc = new PersianCalendar();
                string strDay = Path.Combine(m_strArchive, "CallCenterRecord", "ReadFromFile", "TcpIp_127.0.0.1", pc.GetYear(DateTime.Now).ToString(), pc.GetMonth(DateTime.Now).ToString("00"), pc.GetDayOfMonth(DateTime.Now).ToString("00"));
                Directory.CreateDirectory(strDay);
                File.WriteAllText(Path.Combine(strDay, "a.txt"), "no link\n" + strId + ">>" + Line.Replace("101 6", "101 7") + "\n");
                Assert.True(Landed(strId, Line.Replace("101 6", "101 7")));
                Assert.True(RecorderDb.WaitFor(() => !File.Exists(Path.Combine(strDay, "a.txt"))));
                // The link's folder goes away for a while (the archive share is away): the reader reads it again once it is back.
                string strLink = Path.GetDirectoryName(Path.GetDirectoryName(Path.GetDirectoryName(strDay)));
                Directory.Move(strLink, strLink + "away");
                Thread.Sleep(12000);
                Directory.Move(strLink + "away", strLink);
                Directory.CreateDirectory(strDay);
                File.WriteAllText(Path.Combine(strDay, "c.txt"), strId + ">>" + Line.Replace("101 6", "101 8") + "\n");
                Assert.True(Landed(strId, Line.Replace("101 6", "101 8")));
                // A file whose day folder is not a date stays, and the scan keeps its pace instead of retrying it at full speed.
                string strBad = Path.Combine(Path.GetDirectoryName(strDay), "xx");
                Directory.CreateDirectory(strBad);
                File.WriteAllText(Path.Combine(strBad, "b.txt"), strId + ">>" + Line + "\n");
                Assert.True(RecorderDb.WaitFor(() => !Directory.Exists(strDay)));
                Thread.Sleep(3000);
                svrNorvivexCallCenterPhsicalLayer.m_Log.Close();
                string strLog = Directory.GetFiles(Path.Combine(RecorderDb.Bin, "Log", "JalvoVexTests"), "*.log", SearchOption.AllDirectories).OrderBy(File.GetLastWriteTime).Last();
                using (StreamReader rLog = new StreamReader(new FileStream(strLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
                    Assert.InRange(rLog.ReadToEnd().Split('\n').Count(l => l.Contains("b.txt. ex:")), 1, 10);
            }
        }
        finally
        {
            reader.GetMethod("Stop").Invoke(tcp, new object[] { true });
            svrNorvivexCallCenterPhsicalLayer.m_WriteToTcp.Close();
            svrNorvivexCallCenterPhsicalLayer.m_TcpRawMessageReporter.CloseTcpConnection();
            console.Close();
            l.Stop();
            pbx.Stop();
        }
    }

    [Fact]
    public void AnInternalCallHandsEachWaitingCallOnOnce()
    {
        Type svr = typeof(svrNorvivexCallCenterPhsicalLayer);
        svrNorvivexCallCenterPhsicalLayer.m_strConnectionString = m_Db.m_strConn;
        svrNorvivexCallCenterPhsicalLayer.m_Log = new PELRAVELLog.clsLog("JalvoVexTests", false, 0);
        int iPort = Ports.FreePort();
        svrNorvivexCallCenterPhsicalLayer.m_TcpDecodedMessageReporter = new BRIREVEL.clsTcpServer(iPort, "decoded", "norvivex");
        BRIREVEL.clsTcpClient popup = null;
        try
        {
            Assert.True(RecorderDb.WaitFor(() => (popup = new BRIREVEL.clsTcpClient("127.0.0.1", iPort, "norvivex")).IsConnected));
            var got = new System.Collections.Concurrent.ConcurrentQueue<string>();
            popup.m_eventReceived += m => got.Enqueue(m);
            Thread.Sleep(3000);
            MethodInfo process = svr.GetMethod("ProcessMsgAndSend", BindingFlags.NonPublic | BindingFlags.Static);
            // A call rings on 101, which passes it to 102, which passes it to 103.
            foreach (VelraTor.clsDecodedMessage d in new[] {
                new VelraTor.clsDecodedMessage { m_strExt = "101", m_strCallerID = "02188776655", m_bIsRC = true },
                new VelraTor.clsDecodedMessage { m_strExt = "101", m_strCallNumber = "102", m_bIsInternal = true },
                new VelraTor.clsDecodedMessage { m_strExt = "102", m_strCallNumber = "103", m_bIsInternal = true },
                new VelraTor.clsDecodedMessage { m_strExt = "103" } })
                process.Invoke(null, new object[] { new svrNorvivexCallCenterPhsicalLayer.clsDecodedMsgInfo("link", "PBX", d) });
            Assert.True(RecorderDb.WaitFor(() => got.Any(m => m.Contains("Ext = 103 | CallNumber =  | CallerId =  |"))));
            Assert.Equal(new[] { "101", "102", "103" }, got.Where(m => m.Contains("CallerId = 02188776655")).Select(m => m.Split('|')[5].Trim().Substring(6)));
        }
        finally
        {
            if (popup != null) popup.Disconnect();
            svrNorvivexCallCenterPhsicalLayer.m_TcpDecodedMessageReporter.CloseTcpConnection();
        }
    }

    [Fact]
    public void ACoIsLearntOnlyFromTheOneRecordedCallOfItsNumberWithinHalfAnHour()
    {
        PersianCalendar pc = new PersianCalendar();
        string strTable = "OfflineCallInfo_" + pc.GetYear(DateTime.Now).ToString("0000") + pc.GetMonth(DateTime.Now).ToString("00"), strToday = DateTime.Now.ToString("yyyyMMdd");
        m_Db.Exec("CREATE TABLE " + strTable + " (RecordServerID int, CardID int, ChannelID int, GregorianStartSaveDateTime bigint, CallType nvarchar(50), CallerID nvarchar(50), PRICallerID nvarchar(50), OfflineCid nvarchar(50), "
            + "PalsNumber nvarchar(50), CallNumbers nvarchar(50), PRINumber nvarchar(50), OfflineTone nvarchar(50))");
        m_Db.Exec("insert into " + strTable + " (RecordServerID, CardID, ChannelID, GregorianStartSaveDateTime, CallType, CallerID) values (1, 2, 3, " + strToday + "121000, 'Incoming_Call', '02188776655')");
        JalvoVex.clsDatabase db = new JalvoVex.clsDatabase(m_Db.m_strConn);
        int iServer = 0, iCard = 0, iChannel = 0;
        Assert.True(db.SearchInCallInfo(ref iServer, ref iCard, ref iChannel, "88776655", true, "", "130000"));
        Assert.Equal(0, iChannel);
        Assert.True(db.SearchInCallInfo(ref iServer, ref iCard, ref iChannel, "88776655", false, "", "120000"));
        Assert.Equal(0, iChannel);
        Assert.True(db.SearchInCallInfo(ref iServer, ref iCard, ref iChannel, "88776655", true, "", "120000"));
        Assert.Equal("1 2 3", iServer + " " + iCard + " " + iChannel);
        // A second call of the number in the window leaves it open which channel the Co is on.
        m_Db.Exec("insert into " + strTable + " (RecordServerID, CardID, ChannelID, GregorianStartSaveDateTime, CallType, CallerID) values (1, 2, 4, " + strToday + "115000, 'Incoming_Call', '02188776655')");
        iChannel = 0;
        Assert.True(db.SearchInCallInfo(ref iServer, ref iCard, ref iChannel, "88776655", true, "", "120000"));
        Assert.Equal(0, iChannel);
    }
}
