using FireWallUtil;
using NetFwTypeLib;
using SQLDMO;
using Xunit;

public class FireWallUtilTests
{
    [Fact]
    public void PortsAndProgramsAreOpenedForAllAddresses()
    {
        string status = null;
        Assert.Equal(0, WindowsFireWall.AddPort("Recorder", 5001, false, ref status));
        Assert.Equal(0, WindowsFireWall.AddProgram("Server", "/opt/app/TelsaServer.exe", ref status));
        Assert.Null(status);

        INetFwProfile profile = new NetFwMgr().LocalPolicy.CurrentProfile;
        INetFwOpenPort port = profile.GloballyOpenPorts.Item(5001, NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_UDP);
        Assert.Equal("Recorder", port.Name);
        Assert.Equal(NET_FW_SCOPE_.NET_FW_SCOPE_ALL, port.Scope);
        Assert.Equal("Server", profile.AuthorizedApplications.Item("/opt/app/TelsaServer.exe").Name);
    }

    [Fact]
    public void SqlServerIsSetToWindowsOnlyLogins()
    {
        string status = null;
        Assert.True(0 == WindowsFireWall.SetWindowsSecurityToWinOnly(ref status), status);
        Assert.Equal(SQLDMO_SECURITY_TYPE.SQLDMOSecurity_Integrated, new SQLServerClass().IntegratedSecurity.SecurityMode);
        Assert.Equal(0, WindowsFireWall.SetWindowsSecurityToWinOnly(ref status));
        Assert.Null(status);
    }
}
