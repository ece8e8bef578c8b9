/*
 * Adds rules to the Windows Firewall's current profile through the HNetCfg COM objects: AddPort
 * opens a port globally, and AddProgram authorizes an executable. Both methods first create the
 * firewall manager in a separate try block. They then build the rule object, fill in its
 * properties and add it to the profile's collection. They return 0 on success, or -1 with the
 * exception text in sStatus, which is left untouched on success.
 */
using System;
using NetFwTypeLib;


namespace FireWallUtil
{
    public partial class WindowsFireWall
    {
        /// <summary>
        /// bTCP picks the protocol: true gives TCP, false gives UDP. For example, ("Web", 80, true)
        /// opens TCP port 80.
        /// </summary>
        public static int AddPort(string sPortName, int iPortNumber, bool bTCP, ref string sStatus)
        {
            INetFwMgr oFireWallMgr = null;
            Type tFWMgr;
            try
            {
                tFWMgr = ComActivation.GetTypeFromProgID("HNetCfg.FwMgr");
                oFireWallMgr = (INetFwMgr)Activator.CreateInstance(tFWMgr);
            }
            catch (Exception e)
            {
                sStatus = e.ToString();
                return -1;
            }

            INetFwProfile oFireWallProfile;
            INetFwOpenPort oOpenPort; 
            Type tFWPort;
            try
            {
                tFWPort = ComActivation.GetTypeFromProgID("HNetCfg.FWOpenPort");
                oOpenPort = (INetFwOpenPort)Activator.CreateInstance(tFWPort);
            
                // The rule goes only into the profile active at call time, not into every profile.
                oFireWallProfile = oFireWallMgr.LocalPolicy.CurrentProfile;
                // NET_FW_SCOPE_ALL accepts traffic from any remote address.
                oOpenPort.Scope = NET_FW_SCOPE_.NET_FW_SCOPE_ALL;
                oOpenPort.Enabled = true;
                oOpenPort.Name = sPortName;
                oOpenPort.Port = iPortNumber;

                if (bTCP)
                {
                    oOpenPort.Protocol = NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_TCP;
                }
                else
                {
                    oOpenPort.Protocol = NET_FW_IP_PROTOCOL_.NET_FW_IP_PROTOCOL_UDP;
                }
                // Add comes last, so a failure in any earlier setter leaves the profile unchanged.
                oFireWallProfile.GloballyOpenPorts.Add(oOpenPort);
                return 0;
            }
            catch (Exception e)
            {
                sStatus = e.ToString();
                return -1;
            }
        }

        /// <summary>
        /// sprogAddress is the executable's path, which the firewall matches against the program's
        /// image file name.
        /// </summary>
        public static int AddProgram(string sPrgName, string sprogAddress, ref string sStatus)
        {
            INetFwMgr oFireWallMgr = null;
            Type tFWMgr;
            try
            {
                tFWMgr = ComActivation.GetTypeFromProgID("HNetCfg.FwMgr");
                oFireWallMgr = (INetFwMgr)Activator.CreateInstance(tFWMgr);
            }
            catch (Exception e)
            {
                sStatus = e.ToString();
                return -1;
            }

            INetFwProfile oFireWallProfile;
            INetFwAuthorizedApplication oApplication;
            Type tFWApp;
            try
            {
                tFWApp = ComActivation.GetTypeFromProgID("HNetCfg.FwAuthorizedApplication");
                oApplication = (INetFwAuthorizedApplication)Activator.CreateInstance(tFWApp);

                oFireWallProfile = oFireWallMgr.LocalPolicy.CurrentProfile;
                oApplication.Enabled = true;
                // NET_FW_IP_VERSION_ANY applies the authorization to both IPv4 and IPv6.
                oApplication.IpVersion = NET_FW_IP_VERSION_.NET_FW_IP_VERSION_ANY;
                oApplication.Name = sPrgName;
                oApplication.ProcessImageFileName = sprogAddress;
                oApplication.Scope = NET_FW_SCOPE_.NET_FW_SCOPE_ALL;
                oFireWallProfile.AuthorizedApplications.Add(oApplication);
                return 0;
            }
            catch (Exception e)
            {
                sStatus = e.ToString();
                return -1;
            }
        }
    }
}
