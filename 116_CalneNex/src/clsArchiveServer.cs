/*
 * Holds one archive server's name, user name, password, path and general-setting row ID. Connect
 * returns clsAuthentication's result for those credentials, called with fixed flags true and
 * false.
 */
using DraleDor;
using MSILog;
using MSIAuthentication;

namespace CalneNex
{
    public class clsArchiveServer
    {
        public string m_strServerName = "";
        public string m_strServerUserName = "";
        public string m_strServerPassword = "";
        public string m_strPath = "";
        public string m_strGeneralSettingPointer = "";

        public bool Connect()
        {
            return clsAuthentication.IsAuthenticated(m_strServerName, m_strServerUserName, m_strServerPassword, true, false);
        }     
    }
}
