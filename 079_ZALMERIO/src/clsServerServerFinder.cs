/*
 * Announces a named server over UDP broadcast so the client finder can locate it. The message is
 * "name:machine" or "name:machine|argument" and always goes to the sender port. In
 * ServerSendAlways mode a new thread repeats the announcement until Close clears the shared loop
 * flag. In ServerSendOnClientRequest mode a receiver on the receiver port answers each matching
 * "GET name?" request.
 */
using System;
using System.Net.Sockets;
using System.Threading;

namespace ZALMERIO
{
    public class clsServerServerFinder
    {
        private string m_strServerName = "";
        private string m_strArgument = "";
        private clsUDPSender m_udpSender;
        private clsUDPReceiver m_udpReceiver;

        public enum eMode { ServerSendAlways = 0, ServerSendOnClientRequest };

        /// <summary>
        /// 생성자
        /// </summary>
        /// <param name="mode"></param>
        /// <param name="strServerName"></param>
        /// <param name="strArgument">클라이언트가 받으는 초기화 argument. 아무것도 없으면 ""</param>
        /// <param name="iSenederPort">클라이언트에서 신호를 요청할 때</param>
        /// <param name="iReceiverPort">클라이언트에서 신호를 요청했을 때</param>
        /// <param name="miliSecTimeToSend">ServerSendAlways 일 때, 송신 간격</param>
        public clsServerServerFinder(eMode mode, string strServerName, string strArgument, int iSenederPort, int iReceiverPort, int miliSecTimeToSend)
        {
            m_strServerName = strServerName;
            m_strArgument = strArgument;

            m_udpSender = new clsUDPSender(iSenederPort);//클라이언트로 신호를 보낸다.            
            
            if (mode == eMode.ServerSendAlways)
            {
                Thread tAlwaysSend = new Thread(() => AlwaysSend(miliSecTimeToSend));
                tAlwaysSend.Start();
            }
            else if (mode == eMode.ServerSendOnClientRequest)
            {
                m_udpReceiver = new clsUDPReceiver(iReceiverPort);//클라이언트가 보낸 신호를 받는다.
                m_udpReceiver.m_eventReceived += M_udpReceiver_m_eventReceived;
                m_udpReceiver.Start();
            }
        }


        /// <summary>
        /// Close sets this to false, and AlwaysSend checks it only before each send, so the thread
        /// exits up to one interval after Close.
        /// </summary>
        private bool m_bContinue = true;
        private void AlwaysSend(int iTimeToSend)
        {
            while (m_bContinue == true)
            {
                SendServerNameAndInitArgument();
                Thread.Sleep(iTimeToSend);
            }
        }
        
        /// <summary>
        /// The match ignores case: for a server named "DB", both "get db?" and "GET DB?" get a
        /// reply.
        /// </summary>
        private void M_udpReceiver_m_eventReceived(string strMsg)
        {
            //클라이언트에서 GET SERVER? 명령이 들어오를 검출한다.
            if (strMsg.ToUpper() == ("GET " + m_strServerName + "?").ToUpper())
            {
                //m_strArgument가 있으면 함께 보내준다.
                if (m_strArgument == "")
                {
                    SendServerName();
                }
                else
                {
                    SendServerNameAndInitArgument();
                }
                
            }
        }

        public void Close()
        {
            m_bContinue = false;

            if (m_udpReceiver != null)
            {
                m_udpReceiver.Stop();
            }
        }

        public void SendServerName()
        {
            m_udpSender.Send(m_strServerName + ":" + Environment.MachineName);
        }

        public void SendServerNameAndInitArgument()
        {
            // This always adds "|", even when the argument is empty. With server name "DB" and
            // machine "PC1", it sends "DB:PC1|", which the client splits into "DB:PC1" and "". An
            // argument containing '|' gives more than two parts, so the client ignores the
            // message.
            m_udpSender.Send(m_strServerName + ":" + Environment.MachineName + "|" + m_strArgument);
        }
    }
}
