using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Generals;
using Network;
using Xunit;
using static Ports;

public class NetworkTests
{
    static CPacket Decode(byte[] buf, int size)
    {
        var p = new CPacket();
        Assert.True(CNetworkProtocol.DecodePacket(Encoding.UTF8.GetString(buf, 0, size), ref p));
        return p;
    }

    [Fact]
    public void TextClientAndServerExchangePackets()
    {
        int port = FreePort();
        var serverSend = new CGenericWriteBuffer<CPacket>();
        serverSend.Init(100);
        var server = new CTrdTCPServer();
        CPacket atServer = null, atClient = null;
        var got = new ManualResetEvent(false);
        server.OnClientConnected += c => serverSend.Push(new CPacket("WELCOME", CPacket.CPacketType.Event));
        server.OnDataReceived += (buf, size, c) => { atServer = Decode(buf, size); got.Set(); };
        Assert.True(server.Start("127.0.0.1", port, serverSend));

        var clientSend = new CGenericWriteBuffer<CPacket>();
        clientSend.Init(100);
        var receiver = new CDataReceiver();
        receiver.Start();
        receiver.OnDataReceived += (buf, size) => atClient = Decode(buf, size);
        var client = new CTrdTCPClient();
        Assert.True(client.Init("127.0.0.1", port, clientSend, receiver.GetReceiveBuffer()));
        var cmd = new CPacket("SET", CPacket.CPacketType.Command);
        cmd.AddField("name", "a=b, c");
        clientSend.Push(cmd);

        Assert.True(got.WaitOne(5000));
        Assert.Equal("SET", atServer.Cmd);
        Assert.Equal("a=b, c", atServer.Fields["NAME"]);
        for (int i = 0; i < 50 && atClient == null; i++) Thread.Sleep(100);
        Assert.Equal("WELCOME", atClient.Cmd);

        client.Done();
        receiver.Stop();
        server.Stop();
    }

    [Fact]
    public void ByteServerStreamsPacketsToItsClient()
    {
        int port = FreePort();
        var send = new CGenericWriteBuffer<CBytePacket>();
        send.Init(100);
        var server = new CByteTrdTCPServer();
        server.OnClientConnected += c => send.Push(new CBytePacket { Data = new byte[] { 1, 2, 3 } });
        Assert.True(server.Start("", port, send));

        using (var tcp = new TcpClient("127.0.0.1", port))
        {
            var buf = new byte[3];
            tcp.ReceiveTimeout = 5000;
            int n = 0;
            while (n < 3) n += tcp.GetStream().Read(buf, n, 3 - n);
            Assert.Equal(new byte[] { 1, 2, 3 }, buf);
        }
        server.DisconnectAllClients();
        server.Stop();
    }

    [Fact]
    public void FinderClientGetsTheServersReply()
    {
        int serverPort = FreePort(), clientPort = FreePort();
        var server = new CServerFinderServer();
        server.OnRequestReceived += (IPEndPoint ep, string msg, ref string reply) => reply = msg == "WHO" ? "ME" : "";
        Assert.True(server.StartListen(serverPort), server.LastErrorMessage);
        var client = new CServerFinderClient();
        string answer = null;
        client.OnDataReceived += (IPEndPoint ep, string msg, out bool accepted) => { answer = msg; accepted = true; };
        Assert.True(client.Start(clientPort, serverPort), client.LastErrorMessage);

        Assert.True(client.SendAndWait("WHO", 5000, out bool received));
        Assert.True(received);
        Assert.Equal("ME", answer);
        client.Stop();
        server.StopListen();
    }
}
