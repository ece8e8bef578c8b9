/*
 * Runs a threaded TCP server for byte packets. Start resolves the bind address, starts a
 * CByteServerDataReceiver, opens a TcpListener and launches a listener thread that blocks in
 * AcceptSocket. Each accepted socket gets its own thread. That thread wraps the socket in a
 * CByteTCPConnectedClient that shares the one send buffer given to Start, records it in a locked
 * client list, and loops polling, receiving and sending until the peer closes or the shared stop
 * flag is raised. Stop raises both volatile flags, stops the listener to unblock the accept, and
 * joins only the listener thread.
 */
using System;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Collections.Generic;

using Generals;
using LogType = Generals.CLogType.LogType;

namespace Network
{
    public class CByteTrdTCPServer
    {
        #region Variables
        /// <summary>
        /// Idle pause in milliseconds for a client loop after a pass that neither received nor sent
        /// anything.
        /// </summary>
        private const int ReadWriteSocketInterval = 4;

        private int _serverPort;
        private string _serverAddress;
        private System.Threading.Thread _listenerThread;
        private TcpListener _listener;

        /// <summary>
        /// Ends the accept loop; volatile so the listener thread sees the write that Stop makes
        /// from another thread.
        /// </summary>
        private volatile bool _terminated = false;
        /// <summary>
        /// One flag shared by every client thread: setting it ends all client loops. The listener
        /// clears it before starting each new client thread so that thread's loop runs.
        /// </summary>
        private volatile bool _clientThreadTerminated = false;

        /// <summary>
        /// Nothing in this class signals this event, so WaitOne in the client loop waits the full
        /// idle interval.
        /// </summary>
        private readonly System.Threading.AutoResetEvent _waitEvent =
            new System.Threading.AutoResetEvent(false);

        /// <summary>
        /// Guarded by _lockObject because client threads add and remove themselves while callers
        /// may be reading through GetConnectedClients.
        /// </summary>
        private readonly List<CByteTCPConnectedClient> _connectedClients = new List<CByteTCPConnectedClient>();

        private readonly object _lockObject = new object();

        private CGenericWriteBuffer<CBytePacket> _sendDataWriteBuffer;

        public CByteServerDataReceiver ServerDataReceiver = null;

        public string ServerIPAddress;

        public string ServerAddress
        {
            get
            {
                return _serverAddress;
            }
        }

        public long ServerPort
        {
            get
            {
                return _serverPort;
            }
        }

        #endregion

        #region Public Interface
        // A delegate type for hooking up change notifications.
        public delegate void OnClientSocketConnected(CByteTCPConnectedClient clientSocket);
        public delegate void OnClientSocketDisconnected(CByteTCPConnectedClient clientSocket);

        public event Generals.CTxtLog.TxtLogHandler OnLog = null;
        public event CByteServerDataReceiver.COnDataReceived OnDataReceived = null;

        public event OnClientSocketConnected OnClientConnected;
        public event OnClientSocketDisconnected OnClientDisconnected;

        private void AddClientToList(CByteTCPConnectedClient client)
        {
            lock (_lockObject)
            {
                _connectedClients.Add(client);
            }
        }

        private void RemoveClientFromList(CByteTCPConnectedClient client)
        {
            lock (_lockObject)
            {
                _connectedClients.Remove(client);
            }
        }

        /// <summary>
        /// Copies the list under the lock so callers can iterate the result while clients keep
        /// connecting and disconnecting; the copy does not follow later changes.
        /// </summary>
        public List<CByteTCPConnectedClient> GetConnectedClients()
        {
            List<CByteTCPConnectedClient> resultClients = new List<CByteTCPConnectedClient>();

            lock (_lockObject)
            {
                resultClients = _connectedClients.ToList<CByteTCPConnectedClient>();
            }

            return resultClients;
        }

        /// <summary>
        /// Only raises the flag. Each client thread notices it on its next pass, then unlists
        /// itself, closes and fires OnClientDisconnected. The listener keeps accepting.
        /// </summary>
        public void DisconnectAllClients()
        {
            _clientThreadTerminated = true;
        }

        #endregion

        /// <summary>
        /// Stamps the entry with local time and hands it to OnLog; with no subscriber the message
        /// is dropped.
        /// </summary>
        private void Log(LogType logtype, string sender, string msg)
        {
            CLogInfo logInfo = new CLogInfo();

            logInfo.Logtype = logtype;
            logInfo.Sender = sender;
            logInfo.Msg = msg;
            logInfo.LogDateTime = System.DateTime.Now;

            if (OnLog != null)
                OnLog(logInfo);
        }


        /// <summary>
        /// An empty myServerIp binds to all interfaces, a literal address is used as given, and
        /// anything else is resolved by DNS. Returns false when resolution fails or when any step
        /// throws (the exception is logged), and true once the listener thread is running.
        /// </summary>
        public bool Start(string myServerIp, int myServerPort, CGenericWriteBuffer<CBytePacket> sendDataWriteBuffer)
        {
            IPAddress[] myAr = null;
            bool result = false;

            _serverPort = myServerPort;
            _serverAddress = myServerIp;
            _sendDataWriteBuffer = sendDataWriteBuffer;
            try
            {
                ServerDataReceiver = new CByteServerDataReceiver(this);
                // These += lines copy the handlers subscribed at this moment, so handlers added to
                // this server's events after Start never reach the receiver; subscribe first.
                ServerDataReceiver.OnLog += OnLog;
                ServerDataReceiver.OnDataReceived += OnDataReceived;
                ServerDataReceiver.Start();
                // resolve IP address
                IPAddress myAddress;

                if (_serverAddress == "")
                    myAddress = IPAddress.Any;
                else if (IPAddress.TryParse(_serverAddress, out myAddress) == false)
                {
                    // ipAddress is really a dns name...
                    if (!CNetwork.GetIpAddressByDns( _serverAddress, ref myAr))
                    {
                        Log(LogType.Error,
                            "CTrdTCPServer.Start",
                            "Cannot Resolve IPAddress from ServerName = " + _serverAddress);
                        return false;
                    }
                    if (myAr.Length > 0)
                    {
                        // Prefers the first IPv4 result and falls back to the first address of any
                        // family, e.g. a name resolving to an IPv6 and then an IPv4 address binds
                        // to the IPv4 one.
                        myAddress = myAr.FirstOrDefault(r => r.AddressFamily == AddressFamily.InterNetwork);
                        if (myAddress == null)
                            myAddress = myAr[0];
                    }
                }
                Log(LogType.Information, "CTrdTCPServer.Start",
                    _serverAddress + " IPAddress=" + myAddress.ToString());

                ServerIPAddress = myAddress.ToString();

                _listener = new TcpListener(myAddress, _serverPort);
                // Binding happens here, so a port already in use throws and Start returns false
                // with the exception logged.
                _listener.Start();

                _listenerThread = new System.Threading.Thread(TrdListenerProc);
                // Cleared before the thread starts so that a Start after an earlier Stop runs the
                // accept loop again.
                _terminated = false;
                _listenerThread.Start();

                Log(LogType.Information, "CTrdTCPServer.Start",
                    "Listener Thread Created for Server=" + _serverAddress + " IPAddress=" + myAddress.ToString());

                result = true;
            }
            catch (Exception e)
            {
                Log(LogType.Exception,
                    "CTrdTCPServer.Start",
                    CGeneralDef.GetExceptionMessage(e));
            }

            return result;
        }

        public void Stop()
        {
            try
            {
                if (_listenerThread != null)
                {
                    if (_listenerThread.IsAlive == true)
                    {
                        _terminated = true;
                        _clientThreadTerminated = true;

                        // Stopping the listener makes the blocked AcceptSocket throw, which lets
                        // the listener thread reach its loop check and exit. Join waits for that
                        // thread, but client threads are not joined; they end on their own after
                        // seeing the flag.
                        _listener.Stop();
                        _listenerThread.Join();
                    }
                }

                // Stopped after the listener thread is done and then dropped, so the next Start
                // builds a fresh receiver.
                if (ServerDataReceiver != null)
                {
                    ServerDataReceiver.Stop();
                    ServerDataReceiver = null;
                }
            }
            catch (Exception e)
            {
                Log(LogType.Exception,
                    "CTrdTCPServer.Stop",
                    CGeneralDef.GetExceptionMessage(e));
            }
        }


        /// <summary>
        /// Accepts one socket per pass and gives it a new thread. Exceptions, including the one
        /// raised when Stop closes the listener, are logged and the loop re-checks _terminated.
        /// </summary>
        private void TrdListenerProc()
        {
            Log(LogType.Initializing, "CTrdTCPServer.TrdListenerProc", "Listener Thread Started");

            while (_terminated == false)
            {
                try
                {
                    Socket client = _listener.AcceptSocket();
                    // A socket accepted after Stop has begun gets no client thread.
                    if (!_terminated)
                    {
                        System.Threading.Thread myThread;

                        myThread = new System.Threading.Thread(ClientsThreadProc);
                        _clientThreadTerminated = false;
                        myThread.Start(client);
                    }
                }
                catch (Exception e)
                {
                    Log(LogType.Exception,
                        "CTrdTCPServer.TrdListenerProc",
                        CGeneralDef.GetExceptionMessage(e));
                }

            }

            Log(LogType.Initializing, "CTrdTCPServer.TrdListenerProc", "Listener Thread Finished");
        }

        /// <summary>
        /// Body of a per-client thread: wrap, register, notify, pump data, then tear down. If
        /// wrapping the socket fails, the client is never listed and neither connect nor disconnect
        /// event fires.
        /// </summary>
        private void ClientsThreadProc(object client)
        {
            CByteTCPConnectedClient connSocket;
            Socket s;

            try
            {
                s = (Socket)client;
                connSocket = new CByteTCPConnectedClient(s, _sendDataWriteBuffer);
                // Sends the client's own log lines through this server's Log, so they surface on
                // OnLog.
                connSocket.OnLog += new Generals.CTxtLog.OnLogHandler(Log);

                Log(LogType.Information, "CTrdTCPServer.ClientsThreadProc",
                    "New Client Connected : " + connSocket.IpAddress);
            }
            catch (Exception e)
            {
                Log(LogType.Exception,
                    "CTrdTCPServer.ClientsThreadProc <Initialize>",
                    CGeneralDef.GetExceptionMessage(e));
                return;
            }

            AddClientToList(connSocket);

            // Handler exceptions are logged and swallowed so a failing subscriber cannot end the
            // thread before its loop starts.
            if (OnClientConnected != null)
            {
                try
                {
                    OnClientConnected(connSocket);
                }
                catch (Exception e)
                {
                    Log(LogType.Exception,
                        "CTrdTCPServer.ClientsThreadProc <OnClientConnected Event>",
                        CGeneralDef.GetExceptionMessage(e));
                }
            }


            while (_clientThreadTerminated == false)
            {
                try
                {
                    // connection closed ?
                    if (s.Poll(1, SelectMode.SelectRead) == true)
                    {
                        // Poll with SelectRead is true when data is waiting or the peer has
                        // closed. No bytes available therefore means the connection closed, and
                        // the loop ends. Poll errors are only logged and the pass goes on.
                        if (s.Available == 0)
                            break;
                    }
                }
                catch (Exception e)
                {
                    Log(LogType.Exception,
                        "CTrdTCPServer.ClientsThreadProc <Poll>",
                        CGeneralDef.GetExceptionMessage(e));
                }

                int recvCount;
                int sendCount;

                // Each pass reads before it writes, and the two counts decide whether to idle.
                recvCount = connSocket.ReceiveData();
                sendCount = connSocket.SendData();

                // Only a pass that moved nothing pauses. For example, receiving 0 and sending 0
                // waits 4 ms, while receiving 0 and sending 12 loops again at once.
                if ((sendCount == 0) && (recvCount == 0))
                    _waitEvent.WaitOne(ReadWriteSocketInterval);
            }


            // The client is unlisted before Close, so GetConnectedClients stops returning it
            // before its socket closes.
            try
            {
                RemoveClientFromList(connSocket);
                connSocket.Close();
            }
            catch (Exception e)
            {
                Log(LogType.Exception,
                    "CTrdTCPServer.ClientsThreadProc <Disconnect>",
                     CGeneralDef.GetExceptionMessage(e));
            }
            // Fires after removal and Close, so handlers receive a client that is already off the
            // list.
            if (OnClientDisconnected != null)
            {
                try
                {
                    OnClientDisconnected(connSocket);
                }
                catch (Exception e)
                {
                    Log(LogType.Exception,
                        "CTrdTCPServer.ClientsThreadProc <OnClientDisconnected Event>",
                        CGeneralDef.GetExceptionMessage(e));
                }
            }

            Log(LogType.Information, "CTrdTCPServer.ClientsThread Proc",
                "Client Disconnected : " + connSocket.IpAddress);
        }

    }
}
