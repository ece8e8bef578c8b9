/*
 * Keeps a single TCP connection to one configured server on a background thread, reconnecting
 * after failures, and moves data both ways on that thread. Init stores the address, port and two
 * caller-supplied buffers, creates a reader on the outgoing packet buffer and starts ThreadProc.
 * Each outer pass of ThreadProc connects through ConnectToServer, then repeatedly pushes bytes
 * waiting on the socket into the receive buffer and sends one queued CPacket, encoded to text and
 * then to UTF-8. Done sets Terminated and signals WaitEvent so the thread winds down, and
 * ChangeServer retargets the client by dropping the live connection.
 */
using Generals;
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Network
{
    #region Error Code Range 1000 ~ 1008
    /// <summary>
    /// Fixed numeric codes: zero for no error, then 1000 through 1008, one per named stage of the
    /// client.
    /// </summary>
    public class CByteTrdTCPClient_ErrorCodes
    {
        public const int ERR_NOERROR = 0;
        public const int ERR_Init = 1000;
        public const int ERR_ConnectToServer = 1001;
        public const int ERR_DisconnectFromServer = 1002;
        public const int ERR_ThreadProc = 1003;
        public const int ERR_ThreadProc_Disconnect = 1004;
        public const int ERR_ReceiveData = 1005;
        public const int ERR_SendData = 1006;
        public const int ERR_SendDataSizeDiffers = 1007;
        public const int ERR_ReceiveDataSizeDiffers = 1008;
    }
    #endregion

    /// <summary>
    ///  CPacket 객체를 송수신하는 TCP 클라이언트
    /// </summary>
    public class CByteTrdTCPClient
    {
        /// <summary>
        /// Written by Init and Done on the caller's thread and polled by ThreadProc's loops;
        /// volatile so the worker sees each change without a lock.
        /// </summary>
        public volatile bool Terminated;

        public event Generals.CTxtLog.TxtLogHandler OnLog = null;

        public delegate void EventOnConnected(string ServerIPAddress);
        public event EventOnConnected OnConnected = null;

        public delegate void EventOnDisonnected(string ServerIPAddress);
        public event EventOnDisonnected OnDisconnected = null;

        public delegate void EventOnTryConnect(string ServerIPAddress);
        public event EventOnTryConnect OnTryConnect = null;

        /// <summary>
        /// Shares the EventOnTryConnect signature and is raised once per failed ConnectToServer
        /// call, whether the name lookup or the connect step failed.
        /// </summary>
        public event EventOnTryConnect OnConnectFailed = null;
        
        /// <summary>
        /// Milliseconds ThreadProc waits after a failed connect; with 2000, attempts come about two
        /// seconds apart unless Done signals WaitEvent sooner.
        /// </summary>
        public volatile int ReconnectInterval = 2000;

        /// <summary>
        /// Milliseconds of idle wait when a cycle had nothing to send or receive; at 8, an idle
        /// connection is checked at most about 125 times a second.
        /// </summary>
        public volatile int ReadWriteSocketInterval = 8;

        /// <summary>
        /// Created unsignalled, and both waits in ThreadProc block on it, so a Set from Done ends
        /// either wait at once; being auto-reset, one Set releases one wait.
        /// </summary>
        private System.Threading.AutoResetEvent WaitEvent;

        /// <summary>
        /// 클라이언트는 1개의 서버에 연결됨
        /// 외부에서 서버 ip주소를 변경하는함수가 ChangeServer(string serverIpAddress)
        /// </summary>
        private volatile string _serverAddress;
        /// <summary>
        /// Read afresh, together with _serverAddress, by each ConnectToServer call, so a
        /// ChangeServer value takes effect on the next connect attempt.
        /// </summary>
        private volatile int _serverPort;
        private System.Threading.Thread _myThread;

        //송신버퍼는 오브젝트 형식임
        private CGenericWriteBuffer<CPacket> _sendWriteBuffer;
        /// <summary>
        /// Created from _sendWriteBuffer in Init and handed back through FreeReader in Done;
        /// ThreadProc pops the packets to send from it.
        /// </summary>
        private CGenericReadBuffer<CPacket> _sendReadBuffer;

        //수신버퍼는 Byte 형식
        private CWriteBuffer _receiveWriteBuffer;

        /// <summary>
        /// Replaced by each successful ConnectToServer and set to null after a failed connect or a
        /// failed health check, so it can be null when read from another thread.
        /// </summary>
        private System.Net.Sockets.Socket _mySocket = null;

        /// <summary>
        /// Held across each whole receive, send, wait and poll cycle in ThreadProc.
        /// </summary>
        private Object _lockObject;


        /// <summary>
        /// CByteTrdTCPClient 생성자.
        /// </summary>
        public CByteTrdTCPClient()
        {
            WaitEvent = new System.Threading.AutoResetEvent(false);
            _lockObject = new object();
        }

        /// <summary>
        /// CByteTrdTCPClient 소멸자.
        /// </summary>
        ~CByteTrdTCPClient()
        {
            _lockObject = null;
            WaitEvent = null;
        }

        /// <summary>
        /// Fire Log Event.
        /// </summary>
        /// <param name="Logtype">로그타입.</param>
        /// <param name="Sender">보낸사람.</param>
        /// <param name="Msg">메시지.</param>
        private void Log(CLogType.LogType Logtype, string Sender, string Msg)
        {
            CLogInfo info = new CLogInfo();

            info.Logtype = Logtype;
            info.Sender = Sender;
            info.Msg = Msg;
            info.LogDateTime = System.DateTime.Now;

            if (OnLog != null)
                OnLog(info);
        }

        /// <summary>
        /// 클라이언트 초기화
        /// </summary>
        /// <param name="serverIpAddress">서버 ip주소.</param>
        /// <param name="serverPort">서버 Port주소.</param>
        /// <param name="sendWriteBuffer">송신쓰기버퍼.</param>
        /// <param name="receiveWriteBuffer">수신쓰기버퍼.</param>
        /// <returns>true/false.</returns>
        public bool Init(string serverIpAddress, int serverPort, CGenericWriteBuffer<CPacket> sendWriteBuffer, CWriteBuffer receiveWriteBuffer)
        {
            bool ret = false;

            _serverAddress = serverIpAddress;
            _serverPort = serverPort;

            _sendWriteBuffer = sendWriteBuffer;
            _receiveWriteBuffer = receiveWriteBuffer;

            // Clears a Set left over from an earlier Done so the new thread's first wait is not
            // cut short.
            WaitEvent.Reset();

            // The reader must exist before the thread starts because ThreadProc reads it on every
            // cycle; this step sits outside the try, so a failure here reaches the caller instead
            // of returning false.
            _sendReadBuffer = _sendWriteBuffer.CreateReader();
            _sendReadBuffer.Init(true);
            
            try
            {
                _myThread = new System.Threading.Thread(this.ThreadProc);

                // Cleared before Start so the outer loop runs; a true left by an earlier Done
                // would end the new thread at once.
                Terminated = false;
                _myThread.Start();

                // True means only that the thread started; connection results arrive later through
                // OnConnected and OnConnectFailed.
                ret = true;
            }
            catch (Exception e)
            {
                Log(CLogType.LogType.LOG_ERROR, "Start", CGeneralDef.GetExceptionMessage(e));
                ret = false;
            }

            return ret;
        }

        /// <summary>
        /// 클라이언트 종료
        /// </summary>
        public void Done()
        {
            if (_myThread != null)
            {
                try
                {
                    // Closing makes the worker's next socket call fail or see the socket
                    // disconnected, ending the inner loop; the empty catch covers a null
                    // _mySocket.
                    _mySocket.Close();
                }
                catch { }

                Terminated = true;
                // Wakes the worker out of either timed wait so it sees Terminated without delay;
                // Done returns without waiting for ThreadProc to finish.
                WaitEvent.Set();

                _myThread = null;
            }

            if (_sendReadBuffer != null)
                _sendWriteBuffer.FreeReader(_sendReadBuffer);
        }

        /// <summary>
        /// 다른 서버로 연결을 변경
        /// </summary>
        /// <param name="serverIpAddress">서버 ip주소.</param>
        /// <param name="serverPort">서버 Port주소.</param>
        public void ChangeServer(string serverIpAddress, int serverPort)
        {
            // The new target is stored before the disconnect below, so the next outer pass of
            // ThreadProc connects to it.
            _serverAddress = serverIpAddress;
            _serverPort = serverPort;

            try
            {
                if(_mySocket != null && !Terminated)
                {
                    if(_mySocket.Connected)
                    {
                        // With false the socket object is not reused; the worker sees Connected as
                        // false, raises OnDisconnected with the old address and makes a new socket
                        // for the new target. Exceptions are ignored, so the switch then waits
                        // until the current session ends.
                        _mySocket.Disconnect(false);
                    }
                }
            }
            catch (Exception)
            {
            }
        }
        
        
        /// <summary>
        /// Port 를 통해 서버 (MIXS) 에 연결한다.
        /// </summary>
        /// <returns>연결 성공여부.</returns>
        private bool ConnectToServer()
        {
            bool ret = false;

            IPAddress ip = null;
            IPEndPoint ipEP = null;
            IPAddress[] iplist = null;

            try
            {
                if (OnTryConnect != null)
                    OnTryConnect(_serverAddress);

                // A string that parses as an IP address is used directly; any other string is
                // treated as a host name and resolved through CNetwork.GetIpAddressByDns.
                if (!IPAddress.TryParse(_serverAddress, out ip))
                {
                    if (!CNetwork.GetIpAddressByDns(_serverAddress, ref iplist))
                    {
                        Log(CLogType.LogType.LOG_WARNING, "CTrdTCPClient.ConnectToServer", "Cannot Resolve IPAddress from ServerName = " + _serverAddress);
                        if (OnConnectFailed != null)
                            OnConnectFailed(_serverAddress);
                        // Returns before the shared failure block below, so OnConnectFailed fires
                        // once here rather than twice.
                        return false;
                    }

                    // Only the first resolved address is tried; with an empty list ip stays null,
                    // the IPEndPoint constructor throws, and the catch turns that into an ordinary
                    // failure.
                    if (iplist.Length > 0)
                        ip = iplist[0];
                }

                ipEP = new IPEndPoint(ip, _serverPort);
                _mySocket = new Socket(ipEP.AddressFamily, SocketType.Stream, ProtocolType.Tcp);
                _mySocket.Connect(ipEP);

                Log(CLogType.LogType.LOG_INFO, "ConnectToServer", "Connected To Server Successfully  Server = " + _serverAddress + " Port = " + _serverPort.ToString());

                if (OnConnected != null)
                    OnConnected(_serverAddress);
                
                // Set only after OnConnected returns, so an exception from a handler counts as a
                // failed connect: the catch drops the socket reference and OnConnectFailed is
                // raised.
                ret = true;
            }
            catch (Exception e)
            {
                Log(CLogType.LogType.LOG_INFO, "ConnectToServer", CGeneralDef.GetExceptionMessage(e));
                _mySocket = null;
            }

            if (!ret)
            {
                if (OnConnectFailed != null)
                    OnConnectFailed(_serverAddress);
            }
            return ret;
        }
        
        /// <summary>
        /// 데이터 서버를 해제한다.
        /// </summary>
        public void DisconnectFromServer()
        {
            try
            {
                // true allows the socket object to be reused; any exception, including one from a
                // null _mySocket, is logged as an error rather than thrown.
                _mySocket.Disconnect(true);
                Log(CLogType.LogType.LOG_INFO, "DisconnectFromServer", "Disconnected From Server");
            }
            catch (Exception e)
            {
                Log(CLogType.LogType.LOG_ERROR, "DisconnectFromServer", CGeneralDef.GetExceptionMessage(e));
            }
        }

        /// <summary>
        /// 쓰레드
        /// </summary>
        private void ThreadProc()
        {
            while (!Terminated)
            {
                // Captured at the start of each pass so OnDisconnected reports the address this
                // pass used, even if ChangeServer has replaced _serverAddress since.
                string serverName = _serverAddress;

                //서버에 연결을 시도한다
                try
                {
                    if (ConnectToServer())
                    {
                        bool threadProc = true;
                        // Each iteration is one receive and send cycle, repeated while the socket
                        // reports a connection, Terminated is unset and the health check has not
                        // failed.
                        while (_mySocket.Connected & !Terminated & threadProc)
                        {
                            int sendDataCount = 0;
                            int recvDataCount = 0;

                            lock (_lockObject)
                            {
                                //수신 처리하기
                                try
                                {
                                    // Bytes already buffered by the socket, so reading this many
                                    // does not block; with 120 waiting, a 120-byte array is read
                                    // and pushed in one step.
                                    recvDataCount = _mySocket.Available;

                                    if (recvDataCount > 0)
                                    {
                                        byte[] btBuffer = new byte[recvDataCount];

                                        int bytesJustRead = 0;
                                        bytesJustRead = _mySocket.Receive(btBuffer);

                                        if (bytesJustRead != recvDataCount)
                                            Log(CLogType.LogType.LOG_WARNING, "ThreadProc <ReceiveData>", "Available Bytes not Equal to Received Bytes  Available=" + recvDataCount.ToString() + " ReadBytes=" + bytesJustRead.ToString());
                                            
                                        // Only the bytes actually read are pushed; a read of 80
                                        // out of 120 passes 80. Receive errors are logged and the
                                        // cycle goes on to the send step.
                                        if (bytesJustRead != 0)
                                            _receiveWriteBuffer.Push(btBuffer, bytesJustRead);
                                    }
                                }
                                catch (Exception e)
                                {
                                    Log(CLogType.LogType.LOG_ERROR, "ThreadProc <ReceiveData>", CGeneralDef.GetExceptionMessage(e));
                                }

                                //송신 처리하기
                                try
                                {
                                    // At most one packet goes out per cycle; with three queued,
                                    // three consecutive cycles send them and skip the idle wait.
                                    sendDataCount = _sendReadBuffer.Count();

                                    if (sendDataCount > 0)
                                    {
                                        CPacket itemValue = new CPacket();
                                        _sendReadBuffer.Pop(ref itemValue);

                                        string packetText = CNetworkProtocol.EncodePacket(itemValue);
                                        // The packet travels as UTF-8 text from
                                        // CNetworkProtocol.EncodePacket; non-ASCII characters take
                                        // several bytes each, so the byte count can exceed the
                                        // text length.
                                        byte[] sendBuffer = System.Text.Encoding.UTF8.GetBytes(packetText);

                                        int bytesSent = _mySocket.Send(sendBuffer, sendBuffer.Length, SocketFlags.None);

                                        if (bytesSent != sendBuffer.Length)
                                            Log(CLogType.LogType.LOG_WARNING, "ThreadProc <SendData>", "Available Bytes not Equal to Send Bytes  Available=" + sendBuffer.Length.ToString() + " SendBytes=" + bytesSent.ToString());
                                            
                                    }
                                }
                                catch (Exception e)
                                {
                                    Log(CLogType.LogType.LOG_ERROR, "ThreadProc <SendData>", CGeneralDef.GetExceptionMessage(e));
                                }

                                // Sleeps only when the cycle found nothing to receive and nothing
                                // to send; a failed receive still counts as work, because
                                // recvDataCount was already set from Available.
                                if (sendDataCount == 0 && recvDataCount == 0)
                                    WaitEvent.WaitOne(ReadWriteSocketInterval);

                                try
                                {
                                    // A socket that polls readable yet has no bytes available has
                                    // been closed or reset by the peer; break leaves the inner
                                    // loop and the lock. Poll waits at most one microsecond.
                                    if (_mySocket.Poll(1, SelectMode.SelectRead) && (_mySocket.Available == 0))
                                    {
                                        // 소켓에 이상있기 때문에 연결을 끊는다.
                                        break;
                                    }
                                }
                                catch
                                {
                                    threadProc = false;
                                    DisconnectFromServer();
                                    _mySocket = null;
                                }
                            }
                        }

                        // Raised once per connected session when the inner loop exits normally; a
                        // failed connect goes to the ReconnectInterval wait and raises nothing
                        // here.
                        if (OnDisconnected != null)
                            OnDisconnected(serverName);
                    }
                    else
                        //일정시간 대기
                        WaitEvent.WaitOne(ReconnectInterval);
                }
                catch (Exception ex)
                {
                    // An exception escaping the pass is logged and reported with the captured
                    // address, and the outer loop then connects again at once, without the
                    // ReconnectInterval wait.
                    Log(CLogType.LogType.LOG_ERROR, "ThreadProc", CGeneralDef.GetExceptionMessage(ex));
                    if (OnDisconnected != null)
                        OnDisconnected(serverName);
                }
            }

            try
            {
                // Runs after Terminated ends the outer loop: a socket that still reports a
                // connection is disconnected and dropped, and errors are only logged.
                if(_mySocket != null)
                    if (_mySocket.Connected)
                    {
                        DisconnectFromServer();
                        _mySocket = null;
                    }
            }
            catch (Exception ex)
            {
                Log(CLogType.LogType.LOG_ERROR, "ThreadProc <DisconnectFromServer>", CGeneralDef.GetExceptionMessage(ex));
            }
        }
    }
}
