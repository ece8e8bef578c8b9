// Stand-in for SQL-DMO (sqldmo.dll, ProgID SQLDMO.SQLServer) with the members FireWallUtil calls. There is
// no SQL Server registry here: the server's login mode is kept for the process, mixed mode at first, as a
// server set up for SQL logins has it.
using System.Runtime.InteropServices;

namespace SQLDMO
{
    public enum SQLDMO_SECURITY_TYPE { SQLDMOSecurity_Normal = 0, SQLDMOSecurity_Integrated = 1, SQLDMOSecurity_Mixed = 2 }

    public interface IntegratedSecurity { SQLDMO_SECURITY_TYPE SecurityMode { get; set; } }

    public interface SQLServer
    {
        bool LoginSecure { get; set; }
        IntegratedSecurity IntegratedSecurity { get; }
        void Connect(object ServerName, object Login, object Password);
    }

    [ProgId("SQLDMO.SQLServer")]
    public class SQLServerClass : SQLServer, IntegratedSecurity
    {
        static SQLDMO_SECURITY_TYPE s_mode = SQLDMO_SECURITY_TYPE.SQLDMOSecurity_Mixed;

        public bool LoginSecure { get; set; }
        public IntegratedSecurity IntegratedSecurity => this;
        public void Connect(object ServerName, object Login, object Password) { }
        public SQLDMO_SECURITY_TYPE SecurityMode { get => s_mode; set => s_mode = value; }
    }
}
