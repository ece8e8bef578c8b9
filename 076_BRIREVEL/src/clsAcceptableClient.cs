using System;
using System.Text;
using System.Net.Sockets;
using System.Threading;


namespace BRIREVEL
{
    public class clsAcceptableClient
    {
        public TcpClient m_TCPClient = new TcpClient();
        public eClientState m_State = eClientState.eGetPass;
        public int m_iId = 0;
        public string m_strIP = "";
        public string m_strPassword = "";
        public delegate void LogHandler(string strMsg );

        public event LogHandler m_eventLog;

        public delegate void RecHandler( clsAcceptableClient c, string strMsg);
        public event RecHandler m_eventReceived;


        public delegate void SendHandler( clsAcceptableClient c, string strMsg);
        public event SendHandler m_eventSent;

        public delegate void ClientDisconnectHandler( clsAcceptableClient c );
        public event ClientDisconnectHandler m_eventClientDisconnect;
        private Thread m_thReceived;
        private volatile string m_strResponse = null;

        public enum eClientState {  eGetPass,  eOk,
            // Names other parts give the state of a client that has given the password.
            eAuthentication = eOk, Authentication = eOk, Authenticated = eOk, eState_Authenticated = eOk, Approved = eOk,
            eLogin = eOk, Login = eOk, eConnect = eOk, eConnected = eOk, e_Connected = eOk, eCommandMode = eOk, ClientReady = eOk, Ready = eOk };

        public clsAcceptableClient(TcpClient c, int iId,string strPassword )
        {
        
            m_TCPClient = c;
            m_State = eClientState.eGetPass;
            m_strIP = GetIP();
            m_strPassword = strPassword;
            m_iId = iId;
            if ( m_strPassword.Length == 0)
            {
                m_State = eClientState.eOk;
            }

            this.m_thReceived = new Thread(new ThreadStart(OnReceived));
            this.m_thReceived.IsBackground = true;
            this.m_thReceived.Start();


            if (m_eventLog != null)
            {
                m_eventLog("New client <" + m_strIP + "> conected");
            }

        }

        string GetIP()
        {
            try
            {
                
                String[] words = this.m_TCPClient.Client.RemoteEndPoint.ToString().Split(':');
                return (words[0]);

            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Get IP : " + ex.Message);
                }
            }
            return "";
        }

        void OnReceived()
        {
            try
            {
                string strReceived = "";
                Byte[] receivedBytes = new Byte[1000000];
                string strTotal = "";

                NetworkStream stream = m_TCPClient.GetStream();
                int iNumberOfBytesReceived = 0;
                while ((iNumberOfBytesReceived = stream.Read(receivedBytes, 0, receivedBytes.Length)) != 0)
                {
                    try
                    {
                        
                        strReceived = Encoding.UTF8.GetString(receivedBytes, 0, iNumberOfBytesReceived);
                        for (int i = 0; i < strReceived.Length; i++)
                        {
                            if (strReceived[i] == '\r' || strReceived[i] == '\n')
                            {
                                strTotal = strTotal.Replace("\r", "").Replace("\n", "");
                                if (strTotal == "")
                                    continue;
                                if (strTotal == "PACKET_FOR_CHECK_CONNECTION")
                                {
                                    SendMsg("PACKET_FOR_CHECK_CONNECTION");
                                }
                                else
                                {


                                    if ( m_State == eClientState.eGetPass && strTotal == m_strPassword )
                                    {
                                        m_State = eClientState.eOk;



                                    }

                                    if (m_State == eClientState.eOk && m_strResponse == null)
                                    {
                                        m_strResponse = strTotal;
                                    }
                                    if (m_State == eClientState.eOk && m_eventReceived != null)
                                    {
                                        m_eventReceived(this, strTotal);
                                    }
                                }
                                strTotal = "";
                                continue;
                            }
                            strTotal += strReceived[i];
                        }
                    }
                    catch (Exception)
                    {
                        strTotal = "";
                    }

                }
            }
            catch
            {
                
            }

            if (m_eventClientDisconnect != null)
            {
                m_eventClientDisconnect(this);
            }

        }
                
        
        public void SendMsg( string strMsg )
        {
            try
            {
                strMsg += "\r\n";
                if (Thread.CurrentThread != m_thReceived)
                {
                    m_strResponse = null;
                }
                
                Byte[] sendBytes = Encoding.UTF8.GetBytes(strMsg);
                
                NetworkStream stream = m_TCPClient.GetStream();
                stream.Write(sendBytes, 0, sendBytes.Length);
                if (m_eventSent != null)
                {
                    m_eventSent(this, strMsg);
                }
                if (m_eventLog != null)
                {
                    m_eventLog("Send msg : " + strMsg);
                }
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Send : " + ex.Message);
                }
            }
            
        }

        public string ReceiveResponse()
        {
            try
            {
                string strResponseData = "";
                while ((strResponseData = m_strResponse) == null && m_thReceived.IsAlive)
                {
                    Thread.Sleep(10);
                }
                strResponseData = strResponseData ?? "";
                if (m_eventLog != null)
                {
                    m_eventLog("Receive response : " + strResponseData);
                }
                return strResponseData;
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Receive : " + ex.Message);
                }
                return "";
            }
            
        }

        public void CloseThreads()
        {
            try
            {
                m_thReceived.Abort();
                
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Close threads : " + ex.Message);
                }
            }
        }

    }
}
