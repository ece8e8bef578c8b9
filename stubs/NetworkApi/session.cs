// Stand-in for NetworkApi.dll (an outside wrapper of the Windows NetSessionDel/NetUseAdd calls).
// There are no Windows file-server sessions here: a session is "added" when the server name resolves.
using System;
using System.Net;

namespace NetworkApi
{
    public class session
    {
        public int SessionDell(string strServer, string strClientName, string strUserName)
        {
            return 0;
        }

        // 0 on success, else a Windows error code (53: the network path was not found).
        public int AddSession_NetUseAdd(string strServer, string strUserName, string strPassword)
        {
            try
            {
                return Dns.GetHostAddresses(strServer.TrimStart('\\').Split('\\')[0]).Length > 0 ? 0 : 53;
            }
            catch
            {
                return 53;
            }
        }
    }
}
