// Stand-in for the Windows Firewall COM library (hnetcfg.dll, type library NetFwTypeLib) with the members
// FireWallUtil calls. There is no Windows Firewall here: the policy lives in memory for the process. As in
// the firewall, adding a port replaces one of the same number and protocol, and adding a program replaces
// one of the same image path.
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace NetFwTypeLib
{
    public enum NET_FW_SCOPE_ { NET_FW_SCOPE_ALL = 0, NET_FW_SCOPE_LOCAL_SUBNET = 1, NET_FW_SCOPE_CUSTOM = 2 }
    public enum NET_FW_IP_PROTOCOL_ { NET_FW_IP_PROTOCOL_TCP = 6, NET_FW_IP_PROTOCOL_UDP = 17 }
    public enum NET_FW_IP_VERSION_ { NET_FW_IP_VERSION_V4 = 0, NET_FW_IP_VERSION_V6 = 1, NET_FW_IP_VERSION_ANY = 2 }

    public interface INetFwMgr { INetFwPolicy LocalPolicy { get; } }
    public interface INetFwPolicy { INetFwProfile CurrentProfile { get; } }
    public interface INetFwProfile
    {
        INetFwOpenPorts GloballyOpenPorts { get; }
        INetFwAuthorizedApplications AuthorizedApplications { get; }
    }
    public interface INetFwOpenPorts
    {
        int Count { get; }
        void Add(INetFwOpenPort Port);
        INetFwOpenPort Item(int portNumber, NET_FW_IP_PROTOCOL_ ipProtocol);
    }
    public interface INetFwAuthorizedApplications
    {
        int Count { get; }
        void Add(INetFwAuthorizedApplication app);
        INetFwAuthorizedApplication Item(string imageFileName);
    }
    public interface INetFwOpenPort
    {
        string Name { get; set; }
        int Port { get; set; }
        NET_FW_IP_PROTOCOL_ Protocol { get; set; }
        NET_FW_SCOPE_ Scope { get; set; }
        bool Enabled { get; set; }
    }
    public interface INetFwAuthorizedApplication
    {
        string Name { get; set; }
        string ProcessImageFileName { get; set; }
        NET_FW_IP_VERSION_ IpVersion { get; set; }
        NET_FW_SCOPE_ Scope { get; set; }
        bool Enabled { get; set; }
    }

    [ProgId("HNetCfg.FwMgr")]
    public class NetFwMgr : INetFwMgr, INetFwPolicy, INetFwProfile, INetFwOpenPorts, INetFwAuthorizedApplications
    {
        static readonly Dictionary<string, INetFwOpenPort> s_ports = new Dictionary<string, INetFwOpenPort>();
        static readonly Dictionary<string, INetFwAuthorizedApplication> s_apps = new Dictionary<string, INetFwAuthorizedApplication>(System.StringComparer.OrdinalIgnoreCase);

        public INetFwPolicy LocalPolicy => this;
        public INetFwProfile CurrentProfile => this;
        public INetFwOpenPorts GloballyOpenPorts => this;
        public INetFwAuthorizedApplications AuthorizedApplications => this;

        int INetFwOpenPorts.Count { get { lock (s_ports) return s_ports.Count; } }
        void INetFwOpenPorts.Add(INetFwOpenPort port) { lock (s_ports) s_ports[port.Port + "/" + port.Protocol] = port; }
        INetFwOpenPort INetFwOpenPorts.Item(int portNumber, NET_FW_IP_PROTOCOL_ ipProtocol)
        {
            lock (s_ports) return s_ports.TryGetValue(portNumber + "/" + ipProtocol, out var p) ? p : throw new COMException("Element not found.", unchecked((int)0x80070490));
        }

        int INetFwAuthorizedApplications.Count { get { lock (s_apps) return s_apps.Count; } }
        void INetFwAuthorizedApplications.Add(INetFwAuthorizedApplication app) { lock (s_apps) s_apps[app.ProcessImageFileName] = app; }
        INetFwAuthorizedApplication INetFwAuthorizedApplications.Item(string imageFileName)
        {
            lock (s_apps) return s_apps.TryGetValue(imageFileName, out var a) ? a : throw new COMException("Element not found.", unchecked((int)0x80070490));
        }
    }

    [ProgId("HNetCfg.FWOpenPort")]
    public class NetFwOpenPort : INetFwOpenPort
    {
        public string Name { get; set; }
        public int Port { get; set; }
        public NET_FW_IP_PROTOCOL_ Protocol { get; set; } = NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_TCP;
        public NET_FW_SCOPE_ Scope { get; set; }
        public bool Enabled { get; set; } = true;
    }

    [ProgId("HNetCfg.FwAuthorizedApplication")]
    public class NetFwAuthorizedApplication : INetFwAuthorizedApplication
    {
        public string Name { get; set; }
        public string ProcessImageFileName { get; set; }
        public NET_FW_IP_VERSION_ IpVersion { get; set; } = NET_FW_IP_VERSION_.NET_FW_IP_VERSION_ANY;
        public NET_FW_SCOPE_ Scope { get; set; }
        public bool Enabled { get; set; } = true;
    }
}
