/*
 * Holds one recorder server's id in string and integer form, its name and its path list. Init
 * replaces the list with the reference passed in, so the caller's list and this object share it.
 */
using System.Collections.Generic;

namespace ValdaLin
{
    class clsRecorderServer
    {
        public string m_strId;
        public int m_iId;
        public string    m_strServerName;
        public List<clsRecorderServerPath> m_listPath = new List<clsRecorderServerPath>();
        public clsRecorderServer() { }
        public void Init(string strId, int iId, string strServerName, List<clsRecorderServerPath> listPath)
        {
            m_strId = strId;
            m_iId = iId;
            m_strServerName = strServerName;
            m_listPath = listPath;
        }
    }

}
