/*
 * Tests a user name and password against a file server by first removing any existing connection
 * and session to that server, then creating a new connection with the given credentials. The
 * removal calls may fail or throw without affecting the result. Only a zero return code from the
 * new connection yields true, and any exception yields false.
 */
using System;
using System.Runtime.InteropServices;

namespace BeltaTia
{
    public class clsAutentiion
    {
        public class clsAuthentication
        {
            private const uint USE_NOFORCE = 0;
            private const uint USE_FORCE = 1;
            private const uint USE_LOTS_OF_FORCE = 2;
            [DllImport(@"NetApi32.dll", CharSet = CharSet.Unicode, SetLastError = true)]
            private static extern uint NetUseDel(
                string UncServerName,
                string UseName,
                uint ForceCond);
            public static bool IsAuthenticated(string strDomainName, string strUserName, string strPassword, bool bIPTest = true, bool bShowError = false)
            {
                try
                {
                    NetworkApi.session Session = new NetworkApi.session();
                    int RetValue;
                    uint ReturnCode;
                    int ReturnCodeSession;
                    try
                    {
                        // USE_FORCE asks NetUseDel to remove the connection even if files are open
                        // on it. The return codes from this call and from SessionDell are not
                        // checked.
                        ReturnCode = NetUseDel(strDomainName, strUserName, USE_FORCE);
                        ReturnCodeSession = Session.SessionDell(strDomainName, Environment.MachineName, "ADMIN");
                    }
                    catch { }

                    RetValue = Session.AddSession_NetUseAdd(strDomainName, strUserName, strPassword);
                    return RetValue == 0;
                }
                catch
                {
                    return false;
                }
                
            }
        }
    }
   
}
