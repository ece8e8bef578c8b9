/*
 * Runs a background thread that cuts the bytes pushed into its write buffer into lines ending in
 * CR LF and raises OnDataReceived once per line. Start must run first, because it calls Init on
 * the buffer before starting the thread. PushData or the buffer from GetReceiveBuffer feeds it.
 * The thread creates and frees its own reader, and errors are logged before the loop resumes.
 */
using System;
using System.Threading;
using Generals;

namespace Network
{
    public class CDataReceiver
    {
        private readonly CWriteBuffer _receiveDataWriteBuffer = new CWriteBuffer();
        private CReadBuffer _receiveDataReadBuffer;
        private Thread _trdDataReceiver = null;
        private volatile bool _trdDataReceiverTerminated = false;
        private readonly AutoResetEvent _trdDataReceiverWaitEvent = new AutoResetEvent(false);

        public event CTxtLog.TxtLogHandler OnLog = null;
        public event COnDataReceived OnDataReceived = null;

        public int Start()
        {
            _receiveDataWriteBuffer.Init(1000000);
            _trdDataReceiver = new Thread(TrdDataReceiveProc);
            _trdDataReceiverTerminated = false;
            _trdDataReceiver.Start();
            return 0;
        }

        /// <summary>
        /// With whaitForJoin false, the flag is set and Done is called without waiting for the
        /// thread to finish.
        /// </summary>
        public void Stop(bool whaitForJoin = true)
        {
            if (_trdDataReceiver != null)
                if (_trdDataReceiver.IsAlive)
                {
                    _trdDataReceiverTerminated = true;
                    _trdDataReceiverWaitEvent.Set();
                    if (whaitForJoin)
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
            _receiveDataReadBuffer = _receiveDataWriteBuffer.CreateReader();
            _receiveDataReadBuffer.Init();

            while (!_trdDataReceiverTerminated)
                try
                {
                    // While bytes are waiting, this loop takes one complete line per turn with a
                    // 10 ms sleep between turns. It keeps sleeping 10 ms while the buffer is
                    // empty. It breaks out only when bytes remain without a line end, which hands
                    // control to the 100 ms wait below.
                    while (!_trdDataReceiverTerminated)
                    {
                        var avData = _receiveDataReadBuffer.Count();
                        if (avData > 0)
                        {
                            var buf = new byte[avData];
                            _receiveDataReadBuffer.Peek(ref buf, avData);
                            // The bytes are peeked, not popped, so a partial line stays queued
                            // until its CR LF arrives. For example, with 10 bytes waiting and CR
                            // LF at positions 4 and 5, this gives 6; those 6 bytes are popped and
                            // the last 4 stay queued.
                            var pakcketSz = ProcessBuf(buf, avData);
                            if (pakcketSz != 0)
                            {
                                _receiveDataReadBuffer.Pop(ref buf, pakcketSz);
                                OnDataReceived?.Invoke(buf, pakcketSz);

                            }
                            else
                                break;
                        }
                        Thread.Sleep(10);
                    }


                    // A Set from Stop ends only this wait; the 10 ms sleeps above are not cut
                    // short.
                    _trdDataReceiverWaitEvent.WaitOne(100);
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
        /// Returns the count through the first CR directly followed by LF, or 0. A CR right after a
        /// CR resets the match, so 13,13,10 gives 0.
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
