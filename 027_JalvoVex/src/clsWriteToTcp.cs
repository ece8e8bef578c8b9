/*
 * Sends each raw record, trimmed, through SendMsgToAllAuthenticationClient of a clsTcpServer built
 * with 2003, but only when constructed with bHasLicnce true; otherwise SendData does nothing.
 */
using BRIREVEL;
using System;

namespace JalvoVex
{
    public class clsWriteToTcp
    {
        clsTcpServer m_tcpServer;

        bool m_bHasLicenc;

        public clsWriteToTcp(bool bHasLicnce)
        {
            m_tcpServer = new clsTcpServer(2003);
            m_bHasLicenc = bHasLicnce;
        }

        public void SendData(string strMsg)
        {
            if (m_bHasLicenc)
                m_tcpServer.SendMsgToAllAuthenticationClient(strMsg.Trim());
        }

        public void Close()
        {
            m_tcpServer.CloseTcpConnection();
        }
    }
}
