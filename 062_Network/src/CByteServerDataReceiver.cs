/*
 * Polls every connected client of a CByteTrdTCPServer on one background thread. For each client it
 * raises OnDataReceived with all bytes waiting in that client's receive buffer, together with the
 * client. Each pass visits the clients once, then waits up to 100 ms or until Stop signals. A
 * failure for one client is logged and the pass moves on to the next. Stop sets the flag, wakes
 * the wait and joins the thread.
 */
using System;
using System.Threading;
using Generals;

namespace Network
{
    public class CByteServerDataReceiver
    {
        private readonly CByteTrdTCPServer _tcpServer;
        private Thread _trdDataReceiver = null;
        private volatile bool _trdDataReceiverTerminated = false;
        private readonly AutoResetEvent _trdDataReceiverWaitEvent = new AutoResetEvent(false);

        public event CTxtLog.TxtLogHandler OnLog = null;
        public event COnDataReceived OnDataReceived = null;

        public CByteServerDataReceiver(CByteTrdTCPServer tcpServer)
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
                    // Wakes the 100 ms wait so that shutdown does not sit out the pause.
                    _trdDataReceiverWaitEvent.Set();
                    _trdDataReceiver.Join();
                }
        }

        public delegate void COnDataReceived(byte[] buf, int packetSize, CByteTCPConnectedClient client);


        private void TrdDataReceiveProc()
        {
            Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                "CDataReceiver Thread Started");
            while (!_trdDataReceiverTerminated)
            {
                // The server is asked for its clients again on every pass, so the clients visited
                // follow its current list.
                var connectedClients = _tcpServer.GetConnectedClients();

                foreach (var client in connectedClients)
                    try
                    {
                        // Everything in the client's buffer right now is taken as one chunk, with
                        // no line framing, and is passed on together with the client.
                        var avData = client.ReceiveDataReadBuffer.Count();
                        if (avData > 0)
                        {
                            var buf = new byte[avData];
                            client.ReceiveDataReadBuffer.Peek(ref buf, avData);

                            if (avData != 0)
                            {
                                client.ReceiveDataReadBuffer.Pop(ref buf, avData);
                                Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                                    "Packet Received from " + client.IpAddress);
                                OnDataReceived?.Invoke(buf, avData, client);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        Log(CLogType.LogType.Error, "CDataReceiver.TrdDataReceiveProc",
                            CGeneralDef.GetExceptionMessage(ex));
                    }

                // Waits up to 100 ms between passes over all clients.
                _trdDataReceiverWaitEvent.WaitOne(100);
            }

            Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                "CDataReceiver Thread Stopped");
        }

        /// <summary>
        /// Returns the length through the first CR directly followed by LF, or 0 when there is
        /// none. For 13,10 it returns 2.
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
