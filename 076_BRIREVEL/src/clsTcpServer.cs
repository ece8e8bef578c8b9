using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Threading;
using System.Linq;

namespace BRIREVEL
{
    public class clsTcpServer
    {
        protected Thread m_thListen;
        protected TcpListener m_TCPServer;
        public delegate void LogHandler(string strMsg);
        public delegate void ReceivedHandler( clsAcceptableClient  c, string strMsg);
        public delegate void SentHandler(clsAcceptableClient c,string strMsg);
        public delegate void ClientConnectHandler( clsAcceptableClient c );
        public delegate void ClientDisconnectHandler( clsAcceptableClient c );
        public event ClientConnectHandler m_eventClientConnect;
        public event ClientDisconnectHandler m_eventClientDisconnect;


        public event LogHandler m_eventLog;
        public event ReceivedHandler m_eventReceived;
        public event SentHandler m_eventSent;

        
        protected string m_strProgramName = "";

        protected string m_strPassword = "";
        protected int m_iPortNum = 0;
        protected volatile bool m_bContinue = true;
        protected int m_iClientId = 0;
        private List<clsAcceptableClient> m_ClientList = new List<clsAcceptableClient>();
        

        public clsTcpServer( int iPortNum, string strProgramName, string strPassword )
        {
            m_strProgramName = strProgramName;
            m_strPassword = strPassword;
            m_iPortNum = iPortNum;



            m_thListen = new Thread(new ThreadStart(OnListen));
            if (m_eventLog != null)
            {
                m_eventLog("Listen on Port : " + m_iPortNum);
            }
            m_thListen.Start();
        }

        public clsTcpServer(int iPortNum )
        {

            m_iPortNum = iPortNum;
            m_thListen = new Thread(new ThreadStart(OnListen));
            this.m_thListen.IsBackground = true;
            if (m_eventLog != null)
            {
                m_eventLog("Listen on Port : " + m_iPortNum);
            }
            m_thListen.Start();
            
        }

        protected void OnListen()
        {
            try
            {
                m_TCPServer = new TcpListener(m_iPortNum);
                m_TCPServer.Start();
                while (m_bContinue)
                {
                    try
                    {
                        TcpClient c = new TcpClient();

                        
                        c = m_TCPServer.AcceptTcpClient();

                        

                        clsAcceptableClient p = new clsAcceptableClient(c, m_iClientId, m_strPassword);
                        p.m_eventLog += C_m_eventLog;
                        p.m_eventReceived += C_m_eventReceived;
                        p.m_eventSent += C_m_eventSent;

                        p.m_eventClientDisconnect += C_m_eventClientDisconnect;
                        

                        m_iClientId++;
                        


                        m_ClientList.Add(p);
                        
                        

                        if (m_eventClientConnect != null)
                        {
                            m_eventClientConnect(p);
                        }
                        
                        if (m_strProgramName.Length > 0)
                        {
                            SendMsgToClient(p, "--- Welcome to " + m_strProgramName + " ---");
                            if (m_strPassword.Length > 0)
                            {
                                SendMsgToClient(p, clsGlobal.g_cEnterPass);
                            }
                            
                        }
                        if (m_eventLog != null)
                        {
                            m_eventLog("Accepting new clients : " + p.m_strIP);
                        }
                            
                    }
                    catch (Exception ex)
                    {
                        if (m_eventLog != null)
                        {
                            m_eventLog("ex : " + ex.Message + " accored in Accepting new clients");
                        }
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex : " + ex.Message + " accored in Accepting new clients");

                }
            }
        }

        private void C_m_eventClientDisconnect(clsAcceptableClient c)
        {
            try
            {
                clsAcceptableClient cFound = m_ClientList.FirstOrDefault(d => d.m_iId == c.m_iId);
                if (cFound != null )
                {
                    m_ClientList.Remove(cFound);
                }
                
            }
            catch
            {
            }
        }

        private void C_m_eventSent(clsAcceptableClient c, string strMsg)
        {

            if (m_eventSent != null)
            {
                m_eventSent(c, strMsg);
            }
        }

        private void C_m_eventReceived(clsAcceptableClient c, string strMsg)
        {
            if (m_eventReceived != null)
            {
                m_eventReceived(c, strMsg);
            }
        }

        private void C_m_eventLog(string strMsg)
        {
            if (m_eventLog != null)
            {
                m_eventLog(strMsg);
            }
        }

        protected void OnDisconnectClient(clsAcceptableClient c)
        {
            if (m_eventClientDisconnect != null)
            {
                m_eventClientDisconnect(c);
            }
        }

        public void SendMsgToClientAndWaitForResponce(clsAcceptableClient c, string strMsg, ref string strResponse)
        {
            try
            {
                if (c.m_TCPClient.Connected)
                {
                    c.SendMsg(strMsg);
                    strResponse = c.ReceiveResponse();
                }
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in SendMsg : " + ex.Message);
                }
            }
        }

        public void SendMsgToClient(clsAcceptableClient c, string strMsg)
        {
            try
            {
                if (c.m_TCPClient.Connected)
                {
                    c.SendMsg(strMsg);
                }
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in SendMsg : " + ex.Message);
                }
            }
        }

        public void SendMsgToAuthenticationClientAndWaitForResponse(clsAcceptableClient c, string strMsg, ref string strResponse)
        {

            try
            {
                
                if (c.m_TCPClient.Connected && c.m_State == clsAcceptableClient.eClientState.eOk)
                {
                    c.SendMsg(strMsg);
                    strResponse = c.ReceiveResponse();
                }
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in SendMsg : " + ex.Message);
                }

            }
        }

        public void SendMsgToAuthenticationClient(clsAcceptableClient c, string strMsg)
        {
            try
            {
                if (c.m_TCPClient.Connected && c.m_State == clsAcceptableClient.eClientState.eOk)
                {
                    c.SendMsg(strMsg);
                }
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in SendMsg : " + ex.Message);
                }
            }
        }

        public void SendMsgToAllAuthenticationClient(string strMsg)
        {
            try
            {
                foreach(clsAcceptableClient c in m_ClientList)
                {
                    SendMsgToAuthenticationClient(c, strMsg);
                }
            }
            catch
            {

            }
        }

        public void CloseTcpConnection()
        {
            try
            {
                for ( int i = 0; i < m_ClientList.Count; i++ )
                {
                    try
                    {
                        m_ClientList[i].m_TCPClient.Close();
                        m_ClientList[i].CloseThreads();
                    }
                    catch ( Exception ex )
                    {
                        if (m_eventLog != null)
                        {
                            m_eventLog("ex in CloseTcpConnction : " + ex.Message);
                        }
                    }
                }
                if (m_eventLog != null)
                {
                    m_eventLog("Close the port : " + this.m_iPortNum);
                }
                m_bContinue = false;
                
                m_TCPServer.Stop();

            }
            catch ( Exception ex )
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in CloseTcpConnection : " + ex.Message);
                }
            }
            
        }

        public List<clsAcceptableClient> GetClientList()
        {
            return m_ClientList;
        }
    }
}
