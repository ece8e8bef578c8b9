using System.Net;
using System.Net.Sockets;

/// <summary>A loopback TCP port that is free now; shared by the socket tests.</summary>
static class Ports
{
    public static int FreePort()
    {
        var l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        int port = ((IPEndPoint)l.LocalEndpoint).Port;
        l.Stop();
        return port;
    }
}
