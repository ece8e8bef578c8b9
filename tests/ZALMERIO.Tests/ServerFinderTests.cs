using System;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using Xunit;
using ZALMERIO;

public class ServerFinderTests
{
    static int FreeUdpPort()
    {
        using (var u = new UdpClient(0)) return ((IPEndPoint)u.Client.LocalEndPoint).Port;
    }

    [Fact]
    public void ClientInBothModeFindsServerAndArgument()
    {
        int toServer = FreeUdpPort(), toClient = FreeUdpPort();
        var server = new clsServerServerFinder(clsServerServerFinder.eMode.ServerSendOnClientRequest, "THW", "cfg", toClient, toServer, 1000);
        var client = new clsClientServerFinder(clsClientServerFinder.eMode.eBothSenderListener, "THW", toServer, toClient);
        string machine = null, argument = null;
        var found = new ManualResetEvent(false);
        client.m_eventFindServerNameAndArgument += (m, a) => { machine = m; argument = a; found.Set(); };

        client.SendServerNameRequest();

        Assert.True(found.WaitOne(5000));
        Assert.Equal(Environment.MachineName, machine);
        Assert.Equal("cfg", argument);
        client.Close();
        server.Close();
    }

    [Fact]
    public void ListeningClientHearsServerThatSendsAlways()
    {
        int toClient = FreeUdpPort();
        var client = new clsClientServerFinder(clsClientServerFinder.eMode.ClientReceiveAlways, "THW", 0, toClient);
        var found = new ManualResetEvent(false);
        string argument = null;
        client.m_eventFindServerNameAndArgument += (m, a) => { argument = a; found.Set(); };
        var server = new clsServerServerFinder(clsServerServerFinder.eMode.ServerSendAlways, "THW", "", toClient, 0, 100);

        Assert.True(found.WaitOne(5000));
        Assert.Equal("", argument);
        server.Close();
        client.Close();
    }
}
