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
    readonly RecorderDb m_Db = new RecorderDb("Jal");
    readonly string m_strTable;

    public JalvoVexTests()
    {
        PersianCalendar pc = new PersianCalendar();
        m_strTable = "CallCenterMessage_" + pc.GetYear(DateTime.Now).ToString("0000") + pc.GetMonth(DateTime.Now).ToString("00");
        m_Db.CallCenter(m_strTable);
        m_Db.Exec("ALTER TABLE CallCenterPhysicalLayer ADD ComputerName nvarchar(100)");
        clsGeneralSetting s = new clsGeneralSetting(m_Db.m_strConn);
        Assert.True(s.NewStrSetting_WithoutEncription("5c8c059c-b815-4c0b-9fc2-8f2d67289dbb", "localhost", 1));
        Assert.True(s.NewStrSetting_WithoutEncription("2b2a0262-6173-498d-aa83-bdc6980d12bd", Path.Combine(Path.GetTempPath(), "Jal" + Guid.NewGuid().ToString("N")), 1));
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

    bool Landed(string strId) => RecorderDb.WaitFor(() => m_Db.Fill("select * from " + m_strTable + " where RawMessage = '" + Line + "' and Ext = '101' and PhysicalLayerId = '" + strId + "'").Rows.Count == 1);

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
        svrNorvivexCallCenterPhsicalLayer.m_TcpRawMessageReporter = new BRIREVEL.clsTcpServer(FreePort(), "raw", "norvivex");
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

    static int FreePort()
    {
        TcpListener l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        int iPort = ((IPEndPoint)l.LocalEndpoint).Port;
        l.Stop();
        return iPort;
    }
}
