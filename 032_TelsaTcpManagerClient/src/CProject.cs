/*
 * Holds one server and project pairing plus the ports collected for it, filled by CMain through
 * AddPort.
 */
using System.Collections.Generic;

namespace TelsaTcpManagerClient
{
    class CProject
    {
        public string m_strServerName = "";
        public string m_strProjectName = "";
        /// <summary>
        /// Ports are appended in query order, and duplicates are kept.
        /// </summary>
        public List<int> m_listActivePort = new List<int>();
        public CProject(string strServerName, string strProjectName)
        {
            m_strServerName = strServerName;
            m_strProjectName = strProjectName;
        }
        public void AddPort(int iPort)
        {
            m_listActivePort.Add(iPort);
        }
    }
}
