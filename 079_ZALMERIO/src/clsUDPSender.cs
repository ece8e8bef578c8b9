using System;
using System.Text;
using System.Net;
using System.Net.Sockets;

namespace ZALMERIO
{
    public class clsUDPSender
    {
        private int m_nPort = 0;

        /// <summary>
        /// 생성자
        /// </summary>
        /// <param name="nPort"></param>
        public clsUDPSender(int nPort)
        {
            m_nPort = nPort;
        }

        /// <summary>
        /// 송신
        /// </summary>
        /// <param name="strMsg"></param>
        public void Send(string strMsg)
        {
            // A new socket per message; failures are swallowed, so callers never learn a send was
            // lost.
            try
            {
                UdpClient udpClient = new UdpClient();

                // IPAddress.Broadcast는 255.255.255.255와 같은 IP로 어디에 있던지 브로드캐스팅 받는다.
                // The program's .config may name another address as the setting UdpBroadcastAddress.
                string strAddress = System.Configuration.ConfigurationManager.AppSettings["UdpBroadcastAddress"];
                IPEndPoint endpoint = new IPEndPoint(strAddress == null ? IPAddress.Broadcast : IPAddress.Parse(strAddress), m_nPort);

                // UTF-8 must match the receiver's decoding.
                Byte[] senddata = Encoding.UTF8.GetBytes(strMsg);
                udpClient.Send(senddata, senddata.Length, endpoint);

                udpClient.Close();
            }
            catch
            {

            }
        }
    }
}
