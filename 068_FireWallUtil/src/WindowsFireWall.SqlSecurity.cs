/*
 * Switches the local default SQL Server instance to Windows-only (integrated) authentication
 * through SQL-DMO. It connects with the caller's Windows login and returns 0 at once if the mode
 * is already integrated. Otherwise it sets the mode, then stops and restarts the MSSQLSERVER
 * service so the new mode takes effect. Any exception is written to sStatus and gives -1.
 */
using System;
using System.ServiceProcess;
using SQLDMO;

namespace FireWallUtil
{
    public partial class WindowsFireWall
    {
        public static int SetWindowsSecurityToWinOnly(ref string sStatus)
        {
            try
            {
                Type tSqlServer = ComActivation.GetTypeFromProgID("SQLDMO.SQLServer");
                SQLServer oSQLServer;

                oSQLServer = (SQLServer)Activator.CreateInstance(tSqlServer);
                oSQLServer.LoginSecure = true;
                // With LoginSecure set, SQL-DMO connects with the caller's Windows identity, so
                // the empty login and password are not used.
                oSQLServer.Connect("(local)", "", "");

                if (oSQLServer.IntegratedSecurity.SecurityMode == SQLDMO_SECURITY_TYPE.SQLDMOSecurity_Integrated)
                {
                    return 0;
                }

                oSQLServer.IntegratedSecurity.SecurityMode = SQLDMO_SECURITY_TYPE.SQLDMOSecurity_Integrated;

                ServiceController sc = new ServiceController("MSSQLSERVER");

                sc.Stop();
                // Waiting here matters because starting a service that is still stopping throws.
                sc.WaitForStatus(ServiceControllerStatus.Stopped);

                // The start is not awaited, so 0 means the start was requested, not that the
                // service is running again.
                sc.Start();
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
