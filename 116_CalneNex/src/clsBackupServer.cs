/*
 * Holds one active backup server's settings as read by clsDatabase.GetActiveBackupServer. Connect
 * returns clsAuthentication's answer for the server name, user name and password, with the flags
 * true and false.
 */
using MSIAuthentication;
using DraleDor;
using MSILog;

namespace CalneNex
{
    public class clsBackupServer
    {
        public string m_strServerName;
        public string m_strUserName;
        public string m_strPassword;
        public string m_strPath;
        public bool m_bPathEnable;
        public string m_strGemeralSettingPointer = "";

        public bool Connect()
        {
            return clsAuthentication.IsAuthenticated(m_strServerName, m_strUserName, m_strPassword, true, false);
        }
    }
}
