/*
 * Runs a background thread that drains a byte write buffer and passes each batch of waiting bytes
 * to OnDataReceived. Start must run first, because it calls Init on the buffer before starting the
 * thread. Callers then feed bytes through PushData or through the buffer from GetReceiveBuffer.
 * The thread creates its reader when it starts and frees it when its loop ends. Stop waits for a
 * running thread before calling Done, and errors in a pass are logged before the loop carries on.
 */
using System;
using System.Threading;
using Generals;

namespace Network
{
    public class CByteDataReceiver
    {
        private readonly CWriteBuffer _receiveDataWriteBuffer = new CWriteBuffer();
        private CReadBuffer _receiveDataReadBuffer;
        private Thread _trdDataReceiver = null;
        /// <summary>
        /// Volatile so that the loop on the receiver thread sees the value Stop writes from another
        /// thread.
        /// </summary>
        private volatile bool _trdDataReceiverTerminated = false;
        /// <summary>
        /// Stop sets this event to cut the 8 ms pause short, so the loop checks the termination
        /// flag at once.
        /// </summary>
        private readonly AutoResetEvent _trdDataReceiverWaitEvent = new AutoResetEvent(false);

        public event CTxtLog.TxtLogHandler OnLog = null;
        public event COnDataReceived OnDataReceived = null;
        private bool _dataReceived = false;

        public int Start()
        {
            _receiveDataWriteBuffer.Init(1000000);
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

            _receiveDataWriteBuffer.Done();
        }

        public CWriteBuffer GetReceiveBuffer()
        {
            return _receiveDataWriteBuffer;
        }

        public void PushData(byte[] Buf, int BufSize)
        {
            _receiveDataWriteBuffer.Push(Buf, BufSize);
        }

        public delegate void COnDataReceived(byte[] buf, int packetSize);


        private void TrdDataReceiveProc()
        {
            Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                "CDataReceiver Thread Started");
            // The reader is created on the receiver thread and freed after the loop ends, before
            // Stop goes on to Done.
            _receiveDataReadBuffer = _receiveDataWriteBuffer.CreateReader();
            _receiveDataReadBuffer.Init();

            while (!_trdDataReceiverTerminated)
                try
                {
                    // Each pass takes every byte waiting at that moment as one chunk, with no line
                    // framing.
                    var avData = _receiveDataReadBuffer.Count();
                    if (avData > 0)
                    {
                        var buf = new byte[avData];
                        _receiveDataReadBuffer.Peek(ref buf, avData);
                        if (avData != 0)
                        {
                            _receiveDataReadBuffer.Pop(ref buf, avData);
                            OnDataReceived?.Invoke(buf, avData);
                        }

                        _dataReceived = true;
                    }

                    // Waits up to 8 ms between passes; a Set from Stop ends the wait early.
                    _trdDataReceiverWaitEvent.WaitOne(8);
                }
                catch (Exception ex)
                {
                    Log(CLogType.LogType.Error, "CDataReceiver.TrdDataReceiveProc",
                        CGeneralDef.GetExceptionMessage(ex));
                }

            _receiveDataWriteBuffer.FreeReader(_receiveDataReadBuffer);
            Log(CLogType.LogType.Verbose, "CDataReceiver.TrdDataReceiveProc",
                "CDataReceiver Thread Stopped");
        }


        /// <summary>
        /// Returns the length through the first CR directly followed by LF, or 0 if there is none.
        /// For 65,13,10,66 it returns 3. A CR right after a CR resets the state, so 13,13,10 gives
        /// 0.
        /// </summary>
        private int ProcessBuf(byte[] buf, int BufSize)
        {
            var state = 0;
            for (var i = 0; i < BufSize; i++)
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
