using System.Collections.Concurrent;
using System.Diagnostics;
using System.IO;
using System.Linq;

/// <summary>The recorder-server stand-in on TCP 2001 (the port its clients fix) with one card: what it was sent, and events typed into it.</summary>
public class RecorderStandIn
{
    public readonly Process m_Process;
    public readonly ConcurrentQueue<string> m_Received = new ConcurrentQueue<string>();

    public RecorderStandIn(int iChannels)
    {
        ProcessStartInfo psi = new ProcessStartInfo("mono", "RecorderServer.exe 2001 1 " + iChannels) { WorkingDirectory = RecorderDb.Bin, UseShellExecute = false, RedirectStandardInput = true, RedirectStandardOutput = true };
        psi.EnvironmentVariables["MONO_IOMAP"] = "all";
        m_Process = Process.Start(psi);
        m_Process.OutputDataReceived += (s, e) => { if (e.Data != null) m_Received.Enqueue(e.Data); };
        m_Process.BeginOutputReadLine();
        RecorderDb.WaitFor(() => m_Received.Count > 0);
    }

    public bool WasSent(string strPart, int iSeconds = 40) => RecorderDb.WaitFor(() => m_Received.Any(l => l.Contains(strPart)), iSeconds);

    public void Event(string strPacket) => m_Process.StandardInput.WriteLine(strPacket);

    public void Stop() { m_Process.Kill(); m_Process.WaitForExit(); }

    /// <summary>A client of a program's TCP server that has no password (it keeps no connection check, so a busy server does not drop it), and what it receives.</summary>
    public static ConcurrentQueue<string> Listen(int iPort, out BRIREVEL.clsTcpClient client)
    {
        ConcurrentQueue<string> received = new ConcurrentQueue<string>();
        BRIREVEL.clsTcpClient c = null;
        Xunit.Assert.True(RecorderDb.WaitFor(() => (c = new BRIREVEL.clsTcpClient("127.0.0.1", iPort, false, false)).IsConnected));
        c.m_eventReceived += m => received.Enqueue(m);
        client = c;
        return received;
    }

    /// <summary>A database with one active recorder server 127.0.0.1 (ServerID 1) and its card 1.</summary>
    public static RecorderDb Db(string strPrefix, string strServer)
    {
        RecorderDb db = new RecorderDb(strPrefix, true);
        db.Exec("insert into OfflineRecordServers (TF_Id, ServerName, ServerIP, IsActive, iType) values ('" + strServer + "', '127.0.0.1', '127.0.0.1', 1, 1)");
        db.Exec("insert into OfflineCard (RecordServerID, CardNum) values (1, 1)");
        return db;
    }
}
