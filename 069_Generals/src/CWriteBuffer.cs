/*
 * Keeps a fixed-size circular byte buffer that writers push into, and tracks the CReadBuffer
 * readers it created so each push can signal them. Push copies data at the current position,
 * wrapping to the start when it reaches the end, then sets every reader's ReadEvent. Readers
 * receive this buffer and its lock object, so pushes and reads synchronise on one monitor. Init
 * must be called to allocate the array before any Push.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Generals
{
    public class CWriteBuffer
    {
        /// <summary>
        /// Status codes returned by Push; it returns only NOERROR, ERROR or DATASIZEERROR.
        /// </summary>
        public static int QUEUE_NOERROR = 0;		// Add success
        public static int QUEUE_ERROR = 1;			// Add error
        public static int QUEUE_FULL = 2;				// Queue full
        public static int QUEUE_EMPTY = 3;			// Queue Empty
        public static int QUEUE_DATASIZEERROR = 4;	// Data size to large

        public int MaxBufSize;
        public int Position;
        public byte[] FBuffer;
        private object _lockObject;

        private List<CReadBuffer> _lstReadBuffers;

        public CWriteBuffer()
        {
            _lockObject = new object();
            _lstReadBuffers = new List<CReadBuffer>();
        }
        ~CWriteBuffer()
        {
            _lstReadBuffers = null;
            _lockObject = null;
        }

        public bool Init(int maxBufferSize)
        {
            bool b = false;
            Position = 0;
            MaxBufSize = maxBufferSize;
            FBuffer = new byte[MaxBufSize];
            b = true;
            return b;
        }

        public void Done()
        {
            FBuffer = null;
        }

        public void Reset()
        {
            Position = 0;
        }

        public CReadBuffer CreateReader()
        {
            CReadBuffer readBuffer = new CReadBuffer();
            // Sharing the lock lets a reader block Push while it reads from FBuffer.
            readBuffer.MyLockObject = _lockObject;
            readBuffer.MyWriteBuffer = this;
            _lstReadBuffers.Add(readBuffer);
            return readBuffer;
        }

        public void FreeReader(CReadBuffer readBuffer)
        {
            lock (_lockObject)
            {
                _lstReadBuffers.Remove(readBuffer);
                readBuffer = null;
            }
        }

        public void SetAllReadBufferEvents()
        {
            for (int Count = 0; Count < _lstReadBuffers.Count(); Count++)
            {
                _lstReadBuffers[Count].ReadEvent.Set();
            }
        }

        public int Push(byte[] buf, int dataSize)
        {
            int d = QUEUE_NOERROR;
            lock (_lockObject)
            {
                try
                {
                    // A single push may be as large as the whole buffer; anything larger is
                    // refused before the array changes.
                    if (dataSize > MaxBufSize) return QUEUE_DATASIZEERROR;	// Data size larger than buffer size.
                    // Calculating the reamaining size of buffer
                    int Remain = MaxBufSize - Position;
                    // With a 10-byte buffer, Position 8 and 5 bytes, Remain is 2: bytes go to 8
                    // and 9, then 3 bytes to 0 to 2, and Position becomes 3.
                    if (dataSize > Remain)
                    {
                        // Loop arround
                        Buffer.BlockCopy(buf, 0, FBuffer, Position, Remain);
                        Buffer.BlockCopy(buf, Remain, FBuffer, 0, dataSize - Remain);
                        Position = (dataSize - Remain);
                    }
                    else
                    {
                        Buffer.BlockCopy(buf, 0, FBuffer, Position, dataSize);
                        int j = dataSize + Position;
                        // Filling exactly to the end sets Position back to 0. Push does not track
                        // how far readers have got, so older bytes are overwritten.
                        if (j == MaxBufSize) j = 0;
                        Position = j;
                    }
                    // Readers are signalled while the lock is still held.
                    SetAllReadBufferEvents();
                }
                catch (Exception)
                {
                    d = QUEUE_ERROR;
                }
            }
            return d;
        }

    }
}
