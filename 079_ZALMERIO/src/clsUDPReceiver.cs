using System;
using System.Text;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace ZALMERIO
{
    public class clsUDPReceiver
    {
        public delegate void RecHandler(string strMsg);
        public event RecHandler m_eventReceived;
        public void RaisedRecEvent(string strMsg)
        {
            // Raised on the receive thread, so handlers must marshal to a UI thread themselves.
            m_eventReceived?.Invoke(strMsg);
        }

        public delegate void LogHandler(string strLog);
        public event LogHandler m_eventLog;
        public void RaisedLogEvent(string strLog)
        {
            m_eventLog?.Invoke(strLog);
        }

        private Thread m_RecThread;
        private UdpClient m_udpClient;

        private int m_nPort = 0;

        //쓰레드 반복 입력용 연속수신 조건
        private bool m_bContinue = true;

        /// <summary>
        /// 생성자
        /// </summary>
        /// <param name="nPort"></param>
        public clsUDPReceiver(int nPort)
        {
            m_nPort = nPort;
        }

        /// <summary>
        /// 수신 시작
        /// </summary>
        public void Start()
        {
            // Binds the port here, not in the constructor, and throws SocketException if another
            // socket already holds it.
            m_udpClient = new UdpClient(m_nPort);
            m_bContinue = true;
            InitReceiver();
        }

        /// <summary>
        /// 수신 종료
        /// </summary>
        public void Stop()
        {
            // Closing the socket makes a blocked Receive throw, which unblocks the loop; Abort
            // then ends the thread.
            if (m_udpClient != null)
            {
                //UDP 리스너 해제
                m_udpClient.Close();
            }

            // 쓰레드 반복 중지를 위해 false로 변경
            m_bContinue = false;

            // 쓰레드를 중지 명령
            if (m_RecThread != null)
            {
                m_RecThread.Abort();
            }
        }

        /// <summary>
        /// UDP통신 데이터 전송 수신을 위한 쓰레드 생성 및 시작
        /// </summary>
        private void InitReceiver()
        {
            //멀티 쓰레드 작성
            m_RecThread = new Thread(new ThreadStart(OnReceived));

            //쓰레드 통신방식 Background
            m_RecThread.IsBackground = true;

            // 쓰레드 시작
            m_RecThread.Start();
        }

        private void OnReceived()
        {
            while (m_bContinue == true)
            {
                // 데이터 수신
                try
                {
                    IPEndPoint endpoint = new IPEndPoint(IPAddress.Any, m_nPort);

                    // Blocks until a datagram arrives; the endpoint is overwritten with the
                    // sender's address.
                    byte[] dxmsg = m_udpClient.Receive(ref endpoint);

                    // 수신된 메시지
                    string strReceivedMsg = Encoding.UTF8.GetString(dxmsg);

                    // 메시지 수신을 위한 이벤트 호출
                    RaisedRecEvent(strReceivedMsg);

                    //잠시 대기...
                    Thread.Sleep(500);
                }
                catch(System.Exception ex)
                {
                    //예외발생시 로그만 기록
                    RaisedLogEvent("UDP Log : exception > " + ex.Message);
                }                
            }
        }
    }
}
