using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using BRIREVEL;
using Xunit;

public class TcpTests
{
    static bool WaitFor(Func<bool> f)
    {
        for (int i = 0; i < 100 && !f(); i++) { Application.DoEvents(); Thread.Sleep(50); }
        return f();
    }

    [Fact]
    public void ClientGivesPasswordAndExchangesLines()
    {
        var server = new clsTcpServer(37601, "Test", "secret");
        var got = new ConcurrentQueue<string>();
        server.m_eventReceived += (c, m) => got.Enqueue(m);
        Thread.Sleep(300);
        var client = new clsTcpClient("127.0.0.1", 37601, "secret");
        var rec = new ConcurrentQueue<string>();
        client.m_eventReceived += m => rec.Enqueue(m);
        try
        {
            Assert.True(WaitFor(() => server.GetClientList().Any(c => c.m_State == clsAcceptableClient.eClientState.eOk)));
            client.SendMsg("hello");
            Assert.True(WaitFor(() => got.Contains("hello")));
            client.SendMsg("one\r\ntwo");
            Assert.True(WaitFor(() => got.Contains("one") && got.Contains("two")));
            Assert.DoesNotContain("", got);
            server.SendMsgToAllAuthenticationClient("news");
            Assert.True(WaitFor(() => rec.Contains("news")));
        }
        finally { client.Disconnect(); server.CloseTcpConnection(); }
    }

    [Fact]
    public void WrongPasswordGetsNothingThrough()
    {
        var server = new clsTcpServer(37602, "Test", "secret");
        var got = new ConcurrentQueue<string>();
        server.m_eventReceived += (c, m) => got.Enqueue(m);
        Thread.Sleep(300);
        var client = new clsTcpClient("127.0.0.1", 37602, "wrong");
        var rec = new ConcurrentQueue<string>();
        client.m_eventReceived += m => rec.Enqueue(m);
        try
        {
            Assert.True(WaitFor(() => server.GetClientList().Count == 1));
            Thread.Sleep(500);
            client.SendMsg("hello");
            server.SendMsgToAllAuthenticationClient("news");
            Thread.Sleep(500);
            Assert.Empty(got);
            Assert.DoesNotContain("news", rec);
            Assert.Equal(clsAcceptableClient.eClientState.eGetPass, server.GetClientList()[0].m_State);
        }
        finally { client.Disconnect(); server.CloseTcpConnection(); }
    }

    [Fact]
    public void ServerEchoesKeepAlivePacket()
    {
        var server = new clsTcpServer(37603);
        var got = new ConcurrentQueue<string>();
        server.m_eventReceived += (c, m) => got.Enqueue(m);
        Thread.Sleep(300);
        using (var raw = new TcpClient("127.0.0.1", 37603))
        {
            var stream = raw.GetStream();
            var writer = new StreamWriter(stream) { AutoFlush = true };
            writer.Write("PACKET_FOR_CHECK_CONNECTION\r\n");
            stream.ReadTimeout = 5000;
            Assert.Equal("PACKET_FOR_CHECK_CONNECTION", new StreamReader(stream).ReadLine());
            Assert.Empty(got);
        }
        server.CloseTcpConnection();
    }

    [Fact]
    public void ServerGetsTheClientsAnswerToItsQuestion()
    {
        var server = new clsTcpServer(37605);
        Thread.Sleep(300);
        using (var raw = new TcpClient("127.0.0.1", 37605))
        {
            Assert.True(WaitFor(() => server.GetClientList().Count == 1));
            new Thread(() => { new StreamReader(raw.GetStream()).ReadLine(); new StreamWriter(raw.GetStream()) { AutoFlush = true }.Write("answer\r\n"); }).Start();
            string strResponse = "";
            var ask = new Thread(() => server.SendMsgToClientAndWaitForResponce(server.GetClientList()[0], "question?", ref strResponse));
            ask.Start();
            Assert.True(ask.Join(5000));
            Assert.Equal("answer", strResponse);
        }
        server.CloseTcpConnection();
    }

    [Fact]
    public void DisplayFormShowsServerLinesAndDisconnectsOnClose()
    {
        var server = new clsTcpServer(37604, "Test", "secret");
        Thread.Sleep(300);
        try
        {
            var form = new frmTcpDisplay("127.0.0.1", 37604, ucTcpDisplay.eType.eClient, "Test", "secret");
            form.Show();
            Assert.True(WaitFor(() => server.GetClientList().Any(c => c.m_State == clsAcceptableClient.eClientState.eOk)));
            server.SendMsgToAllAuthenticationClient("shown line");
            var display = form.Controls[0].Controls.OfType<TextBox>().First(t => t.Multiline);
            Assert.True(WaitFor(() => display.Text.Contains("shown line")));
            form.Close();
            Assert.True(WaitFor(() => server.GetClientList().Count == 0));
        }
        finally { server.CloseTcpConnection(); }
    }
}
