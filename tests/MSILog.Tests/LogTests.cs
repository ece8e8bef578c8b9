using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Threading;
using MSILog;
using Xunit;

public class LogTests
{
    static bool WaitFor(Func<bool> f)
    {
        for (int i = 0; i < 100 && !f(); i++) Thread.Sleep(50);
        return f();
    }

    [Fact]
    public void WritesDatedFileAndMasksPasswords()
    {
        var log = new clsLog("MSILogTests", false, 0);
        log.AddReportLog("first entry");
        log.AddRawLog("Server=x;Password = abc;User=y");
        log.Close();
        string dir = Path.Combine(Path.GetDirectoryName(typeof(clsLog).Assembly.Location), "Log", "MSILogTests", DateTime.Now.ToString("yyyy.MM.dd"));
        string text = File.ReadAllText(new DirectoryInfo(dir).GetFiles("*.log").OrderBy(f => f.Name).Last().FullName);
        Assert.Contains("> Info > first entry. > [LogTests].[WritesDatedFileAndMasksPasswords]", text);
        Assert.Contains("Server=x;Password = ***;User=y", text);
        Assert.Contains("*         Stop          *", text);
    }

    // The fixed file gets its queued header from the writer thread, before Close.
    [Fact]
    public void FixedFileIsWrittenBeforeClose()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) + "/";
        var log = new clsLog(dir, "Fixed", "log", true, false, 0);
        try
        {
            Assert.True(WaitFor(() => new StreamReader(new FileStream(dir + "Fixed.log", FileMode.Open, FileAccess.Read, FileShare.ReadWrite)).ReadToEnd().Contains("*         Start         *")));
        }
        finally { log.Close(); }
    }

    [Fact]
    public void TcpMonitorSetsLevelAndPassesCommands()
    {
        var log = new clsLog("MSILogTcpTests", true, 37611);
        var got = new ConcurrentQueue<string>();
        log.m_eventTcpReceived += (c, m) => got.Enqueue(m);
        Thread.Sleep(300);
        var client = new BRIREVEL.clsTcpClient("127.0.0.1", 37611, "<tcp-password>");
        var rec = new ConcurrentQueue<string>();
        client.m_eventReceived += m => rec.Enqueue(m);
        try
        {
            Thread.Sleep(500);
            client.SendMsg("LogLevel:2!");
            Assert.True(WaitFor(() => rec.Contains("LogLevel set to 2")));
            log.AddReportLog("Password=abc; detail entry", 2);
            Assert.True(WaitFor(() => rec.Any(l => l.Contains("Password=***; detail entry"))));
            client.SendMsg("LogLevel:x!");
            Assert.True(WaitFor(() => rec.Contains("LogLevel set to 0")));
            log.AddErrorLog("dropped entry", 1);
            client.SendMsg("cs?");
            Assert.True(WaitFor(() => got.Contains("cs?")));
            Assert.DoesNotContain(rec, l => l.Contains("dropped entry"));
        }
        finally { client.Disconnect(); log.Close(); }
    }
}
