using System;
using System.Linq;
using System.Net.Sockets;

namespace ZALMERIO
{
    public class clsClientServerFinder
    {
        private string m_strServerName = "";
        private clsUDPSender m_udpSender;
        private clsUDPReceiver m_udpReceiver;

        public delegate void delFindServerName(string strServerName);
        public event delFindServerName m_eventFindServerName;

        public delegate void delFindServerNameAndArgument(string strServerName, string strArgument);
        public event delFindServerNameAndArgument m_eventFindServerNameAndArgument;

        public enum eMode { ClientReceiveAlways = 0, ServerSendOnClientRequest, eBothSenderListener };
        private eMode m_Mode = eMode.ClientReceiveAlways;

        /// <summary>
        /// 생성자
        /// </summary>
        /// <param name="mode"></param>
        /// <param name="strServerName"></param>
        /// <param name="iSenederPort">서버에서 신호를 요청할 때</param>
        /// <param name="iReceiverPort">서버에서 신호를 보내줄 때</param>
        public clsClientServerFinder(eMode mode, string strServerName, int iSenederPort, int iReceiverPort)
        {
            m_Mode = mode;
            m_strServerName = strServerName;

            if (mode == eMode.ClientReceiveAlways)
            {
                //Receive 모드면 계속 수신만 함
                //Send 안해도 됨
            }
            else if (mode == eMode.ServerSendOnClientRequest || mode == eMode.eBothSenderListener)
            {
                // Only these modes can send, so SendServerNameRequest throws NullReferenceException
                // on m_udpSender in ClientReceiveAlways mode.
                m_udpSender = new clsUDPSender(iSenederPort);//서버로 신호를 보낸다.                
            }

            // All modes listen; the receiver binds iReceiverPort immediately, so two finders on
            // one machine and port will fail here.
            m_udpReceiver = new clsUDPReceiver(iReceiverPort);//서버로부터 신호를 받는다.
            m_udpReceiver.m_eventReceived += M_udpReceiver_m_eventReceived;
            m_udpReceiver.Start();
        }

        /// <summary>
        /// Matching upper-cases both the message and m_strServerName; the Replace calls work on the
        /// original-case text.
        /// </summary>
        private void M_udpReceiver_m_eventReceived(string strMsg)
        {
            // A '|' marks a reply that carries a start-up argument; exactly one '|' is required,
            // so an argument that itself holds '|' is dropped silently.
            if (strMsg.ToUpper().Contains("|") == true)//서버에서 초기화를 위한 argument를 추가하여 보냈다면..
            {
                string[] strSplited = strMsg.Split('|');
                if (strSplited.Length == 2)
                {
                    if (strSplited[0].ToUpper().StartsWith(m_strServerName.ToUpper() + ":") == true)
                    {
                        // Passes the text after "NAME:" (the server's machine name) plus the
                        // argument; Replace removes every occurrence, not only the prefix.
                        m_eventFindServerNameAndArgument?.Invoke(strSplited[0].Replace(m_strServerName + ":", ""), strSplited[1]);
                    }
                }
            }
            else
            {
                if (strMsg.ToUpper().StartsWith(m_strServerName.ToUpper() + ":") == true)
                {
                    m_eventFindServerName?.Invoke(strMsg.Replace(m_strServerName + ":", ""));
                }
            }
        }

        /// <summary>
        /// GET 서비스이름? 요청을 보낸다.
        /// </summary>
        public void SendServerNameRequest()
        {
            m_udpSender.Send("GET " + m_strServerName + "?");
        }

        public void Close()
        {
            if (m_udpReceiver != null)
            {
                m_udpReceiver.Stop();
            }
        }
    }
}
