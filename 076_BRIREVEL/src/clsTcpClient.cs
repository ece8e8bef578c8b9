using System;
using System.Text;
using System.Net.Sockets;
using System.Threading;


namespace BRIREVEL
{
    public class clsTcpClient
    {
        public delegate void LogHandler( string strMsg );

        public event LogHandler m_eventLog;

        public delegate void RecHandler( string strMsg );
        public event RecHandler m_eventReceived;

        public delegate void SendHandler( string strMsg );
        public event SendHandler m_eventSent;

        private TcpClient m_TCPClient;
        private Thread m_thReceived;

        private bool m_bHandShakingConnection = false;

        private string m_strPassword;

        private volatile bool m_bContiue = true;

        private string m_strServer = "";
        private int m_iPort = 0;



        private bool m_bShouldGetAck = true;
        private System.Timers.Timer m_TimerCheckConnection;

        private bool m_bGetAck = true;


        public clsTcpClient(string strServer,int iPortNum,bool bHandShakingConnection = false, bool bGetAck = true )
        {
            m_bShouldGetAck = bGetAck;
            m_bHandShakingConnection = bHandShakingConnection;
            m_strPassword = "";

            m_strServer = strServer;
            m_iPort = iPortNum;

            m_TCPClient = new TcpClient();
            if (InitTcpClient(strServer, iPortNum) == true)
            {
                if (m_bShouldGetAck == true)
                {
                    this.m_TimerCheckConnection = new System.Timers.Timer(5000);
                    this.m_TimerCheckConnection.Elapsed += M_TimerCheckConnection_Elapsed;
                    this.m_TimerCheckConnection.Start();
                }
            }

        }


        public clsTcpClient(string strServer, int iPortNum,  bool bHandShakingConnection = false)
        {
            m_bHandShakingConnection = bHandShakingConnection;
            m_strPassword = "";

            m_strServer = strServer;
            m_iPort = iPortNum;

            m_TCPClient = new TcpClient();
            if (InitTcpClient(strServer, iPortNum) == true )
            {
                if (m_bShouldGetAck == true)
                {
                    this.m_TimerCheckConnection = new System.Timers.Timer(5000);
                    this.m_TimerCheckConnection.Elapsed += M_TimerCheckConnection_Elapsed;
                    this.m_TimerCheckConnection.Start();
                }
            }
            
        }

        public clsTcpClient(string strServer, int iPortNum, string strPassword, bool bHandShakingConnection = false)
        {
            m_bHandShakingConnection = bHandShakingConnection;

            m_strPassword = strPassword;

            m_strServer = strServer;
            m_iPort = iPortNum;

            m_TCPClient = new TcpClient();
            if (InitTcpClient(strServer, iPortNum) == true)
            {
                if (m_bShouldGetAck == true)
                {
                    this.m_TimerCheckConnection = new System.Timers.Timer(5000);
                    this.m_TimerCheckConnection.Elapsed += M_TimerCheckConnection_Elapsed;
                    this.m_TimerCheckConnection.Start();
                }
            }
            

        }

        private void M_TimerCheckConnection_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            if (m_bGetAck == true )
            {
                m_bGetAck = false;
            }
            else
            {
                
                try
                {
                    m_thReceived.Abort();
                    Disconnect();
                    m_TCPClient = new TcpClient();
                    InitTcpClient(m_strServer, m_iPort);
                    m_TimerCheckConnection.Start();
                }
                catch (Exception)
                {

                }
            }
            SendMsg("PACKET_FOR_CHECK_CONNECTION");
            
        }

        public bool IsConnected
        {
            get
            {
                try
                {
                    if (m_TCPClient != null && m_TCPClient.Client != null && m_TCPClient.Client.Connected)
                    {
                        /* pear to the documentation on Poll:
                        * When passing SelectMode.SelectRead as a parameter to the Poll method it will return 
                        * -either- true if Socket.Listen(Int32) has been called and a connection is pending;
                        * -or- true if data is available for reading; 
                        * -or- true if the connection has been closed, reset, or terminated; 
                        * otherwise, returns false
                        */
                        // Detect if client disconnected
                        if (m_TCPClient.Client.Poll(0, SelectMode.SelectRead))
                        {
                            byte[] buff = new byte[1];
                            if (m_TCPClient.Client.Receive(buff, SocketFlags.Peek) == 0)
                            {
                                // Client disconnected
                                return false;
                            }
                            else
                            {
                                return true;
                            }
                        }

                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                catch
                {
                    return false;
                }
            }
        }

        public bool InitTcpClient(string strServer, int iPortNum)
        {
            try
            {
                return Connect(strServer, iPortNum);
            }
            catch (Exception ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in new clsTcpClient : " + ex.Message);
                }
                return false;
            }
        }

        bool Connect(string strServer,int iPortNum )
        {
            try
            {
                m_TCPClient.Connect(strServer, iPortNum);
                if (m_eventLog != null)
                {
                    m_eventLog("Connecrted to " + strServer + " : " + iPortNum.ToString());
                }
                if (!m_bHandShakingConnection)
                {
                    m_bContiue = true;
                    this.m_thReceived = new Thread(new ThreadStart(OnReceived));
                    this.m_thReceived.IsBackground = true;
                    this.m_thReceived.Start();
                }
                else
                {
                    //will use ReceiveResponse directly
                }
                return true;
            }
            catch (System.ArgumentNullException ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Connect to server : ArgumentNullException : " + ex.Message);
                }
                return false;
            }
            catch (SocketException ex)
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Connect to server : SocketException : " + ex.Message);
                }
                return false;
            }
        }


        public void PassWelCome()
        {
            string strResponse = "";
            SendMsgAndWaitForResponse(m_strPassword, ref strResponse);
            if (strResponse.ToLower().Contains("pass"))
            {
                SendMsgAndWaitForResponse(m_strPassword, ref strResponse);
            }
            System.Threading.Thread.Sleep(1500);
        }

        void OnReceived()
        {
            try
            {
                if (this.m_eventLog != null)
                {
                    this.m_eventLog("Start Receive thread.");
                }
                Byte[] receivedBytes;
                NetworkStream stream = m_TCPClient.GetStream();
                receivedBytes = new Byte[1000000];
                string strReceviedMsg = string.Empty;
                while (m_bContiue)
                {
                    try
                    {
                        int iNumberOfBytesRecevied = stream.Read(receivedBytes, 0, receivedBytes.Length);

                        if ( iNumberOfBytesRecevied == 0 ) //Closed connection
                        {
                            break;
                        }
                        
                        strReceviedMsg = System.Text.Encoding.UTF8.GetString(receivedBytes, 0, iNumberOfBytesRecevied);
                        string[] arrMsg = strReceviedMsg.Split('\n');

                        foreach( string strMsg in arrMsg)
                        {
                            string str = strMsg.Replace("\r", "");
                            if (str.Length > 0)
                            {
                                if (m_bShouldGetAck == true)
                                {
                                    if (str == "PACKET_FOR_CHECK_CONNECTION")
                                    {
                                        m_bGetAck = true;
                                    }
                                    else
                                    {
                                        if (m_eventLog != null)
                                        {
                                            m_eventLog("Received : " + str);
                                        }

                                        if (str == clsGlobal.g_cEnterPass)
                                        {
                                            SendMsg(m_strPassword);
                                        }
                                        if (m_eventReceived != null)
                                        {
                                            m_eventReceived(str);
                                        }
                                    }
                                }
                                else
                                {
                                    if (m_eventLog != null)
                                    {
                                        m_eventLog("Received : " + str);
                                    }

                                    if (str == clsGlobal.g_cEnterPass)
                                    {
                                        SendMsg(m_strPassword);
                                    }
                                    if (m_eventReceived != null)
                                    {
                                        m_eventReceived(str);
                                    }
                                }

                            }
                        }

                    }
                    catch ( Exception ex )
                    {
                        if (m_eventLog != null)
                        {
                            m_eventLog("ex in Receive : " + ex.Message);
                        }
                        break;
                    }
                }
            }
            catch
            {

            }
        }

        public string ReceiveResponse()
        {
            
            string strResponseData = "";

            try
            {

                Int32 bytes = 0;
                Byte[] receivedBytes = new Byte[1000000];
                NetworkStream stream = m_TCPClient.GetStream();



                do
                {

                    bytes = stream.Read(receivedBytes, 0, 1000000);
                    strResponseData = strResponseData + Encoding.UTF8.GetString(receivedBytes, 0, bytes);
                } while (strResponseData.Length > 0);
                

                if (m_eventReceived != null)
                {
                    m_eventReceived(strResponseData);
                }
                if (m_eventLog != null)
                {
                    m_eventLog("Receive response : " + strResponseData);
                }
            }
            catch ( Exception ex )
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in Receive : " + ex.Message);
                }
            }
            
            return strResponseData;

        }

        public void SendMsg(string strMsg)
        {
            try
            {
                
                strMsg = (strMsg + "\r\n");
                Byte[] sendBytes = System.Text.Encoding.UTF8.GetBytes(strMsg);
                NetworkStream stream = m_TCPClient.GetStream();
                stream.Write(sendBytes, 0, sendBytes.Length);
                if (m_eventSent != null)
                {
                    m_eventSent(strMsg);
                }
                if (m_eventLog != null)
                {
                    if (!string.IsNullOrEmpty(m_strPassword) && strMsg == m_strPassword + "\r\n")
                    {
                        m_eventLog("Sent : ********");
                    }
                    else
                    {
                        m_eventLog("Sent : " + strMsg);
                    }
                }
            }
            catch ( Exception ex )
            {
                if (m_eventLog != null)
                {
                    m_eventLog("ex in send : " + ex.Message);
                }
            }
        }

        public void SendMsgAndWaitForResponse(string strMsg, ref string strResponse)
        {

            try
            {

                m_TCPClient.ReceiveTimeout = 1000;
                m_TCPClient.SendTimeout = 1000;
                SendMsg(strMsg);
                System.Threading.Thread.Sleep(500 );
                strResponse = ReceiveResponse();
                strResponse = strResponse.Replace("\r", "").Replace("\n", "");
            }
            catch  (Exception)
            {
                
            }
        }
        
        public void Disconnect()
        {
            try
            {
                m_bContiue = false;
                if (m_TimerCheckConnection != null) m_TimerCheckConnection.Stop();
                this.m_TCPClient.Close();
                if (this.m_eventLog != null)
                {
                    this.m_eventLog("Close TcpClient.");
                }
            }
            catch ( Exception ex )
            {
                if (this.m_eventLog != null)
                {
                    this.m_eventLog("ex in Close TcpClient : " + ex.Message);
                }
            }
        }

        public bool Connected()
        {
            return m_TCPClient.Connected;
        }

    }
}
