/*
 * Runs one background thread that visits every client the CTrdTCPServer returns. For each client
 * it looks for a line ending in CR LF in that client's receive buffer and raises OnDataReceived
 * with the line bytes, their length and the client. At most one line per client is taken in a
 * pass, so several queued lines need several passes, each followed by a wait of up to 100 ms. Stop
 * sets the flag, wakes the wait and joins the thread.
 */
using System;
using System.Threading;
using Generals;

namespace Network
{
    public class CServerDataReceiver
    {
        private readonly CTrdTCPServer _tcpServer;
        private Thread _trdDataReceiver = null;
        private volatile bool _trdDataReceiverTerminated = false;
        private readonly AutoResetEvent _trdDataReceiverWaitEvent = new AutoResetEvent(false);

        public event CTxtLog.TxtLogHandler OnLog = null;
        public event COnDataReceived OnDataReceived = null;

        public CServerDataReceiver(CTrdTCPServer tcpServer)
        {
            _tcpServer = tcpServer;
        }

        public int Start()
        {
            _trdDataReceiver = new Thread(TrdDataReceiveProc);
            _trdDataReceiverTerminated = false;
            _trdDataReceiver.Start();
            return 0;
        }

        public void Stop()
        {
            if (_trdDataReceiver != null)
                if (_trdDataReceiver.IsAlive)
                {
                    _trdDataReceiverTerminated = true;
                    _trdDataReceiverWaitEvent.Set();
                    _trdDataReceiver.Join();
                }
        }

        public delegate void COnDataReceived(byte[] buf, int packetSize, CTCPConnectedClient client);


        private void TrdDataReceiveProc()
        {
            Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                "CDataReceiver Thread Started");
            while (!_trdDataReceiverTerminated)
            {
                // The server is asked again on each pass, so the clients visited follow its
                // current list.
                var connectedClients = _tcpServer.GetConnectedClients();

                foreach (var client in connectedClients)
                    try
                    {
                        var avData = client.ReceiveDataReadBuffer.Count();
                        if (avData > 0)
                        {
                            var buf = new byte[avData];
                            // Peeking leaves an incomplete line in the client's buffer until its
                            // line end arrives.
                            client.ReceiveDataReadBuffer.Peek(ref buf, avData);

                            // Example: with "HI", CR, LF and "X" waiting, this gives 4. Those 4
                            // bytes are popped, and "X" stays for a later pass.
                            var packet = ProcessBuf(buf, avData);
                            if (packet != 0)
                            {
                                client.ReceiveDataReadBuffer.Pop(ref buf, packet);
                                Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                                    "Packet Received from " + client.IpAddress);
                                OnDataReceived?.Invoke(buf, packet, client);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // An error for one client is logged, and the loop moves on to the next
                        // client.
                        Log(CLogType.LogType.Error, "CDataReceiver.TrdDataReceiveProc",
                            CGeneralDef.GetExceptionMessage(ex));
                    }

                _trdDataReceiverWaitEvent.WaitOne(100);
            }

            Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                "CDataReceiver Thread Stopped");
        }

        /// <summary>
        /// Returns the count through the first CR directly followed by LF, or 0. A CR right after a
        /// CR resets the match.
        /// </summary>
        private int ProcessBuf(byte[] buf, int bufSize)
        {
            var state = 0;
            for (var i = 0; i < bufSize; i++)
                if (state == 0)
                {
                    if (buf[i] == 13)
                        state = 1;
                    else
                        state = 0;
                }
                else
                {
                    if (buf[i] == 10) return i + 1;
                    state = 0;
                }

            return 0;
        }

        public void Log(CLogType.LogType logtype, string sender, string msg)
        {
            var myLog = new CLogInfo();

            myLog.Logtype = logtype;
            myLog.Sender = sender;
            myLog.Msg = msg;
            myLog.LogDateTime = DateTime.Now;

            OnLog?.Invoke(myLog);
        }
    }
}
