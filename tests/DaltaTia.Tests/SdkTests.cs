using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using DaltaTia;
using Xunit;

public class SdkTests
{
    [Fact]
    public void CommandsReachTheServerAsTextLines()
    {
        var listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        var sdk = new CNorvivexHwNetworkSdk();
        var connected = new ManualResetEvent(false);
        sdk.OnConnected += ip => connected.Set();
        Assert.True(sdk.Start("127.0.0.1", ((IPEndPoint)listener.LocalEndpoint).Port));
        using (var client = listener.AcceptTcpClient())
        {
            Assert.True(connected.WaitOne(5000));
            var reader = new StreamReader(client.GetStream());
            client.ReceiveTimeout = 5000;
            sdk.SendCardsCommand();
            Assert.Equal("Cards?", reader.ReadLine());
            sdk.SendStartWriteVoiceChCommand("7", 2, (Generals.Models.WriteMode)1, "a.wav", 255);
            Assert.Equal("Start_WrVoiceCh(7, 2, 1, a.wav, 255)", reader.ReadLine());
        }
        sdk.Stop();
        listener.Stop();
    }
}
