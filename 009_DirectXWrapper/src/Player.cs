/*
 * Streams PCM audio through one large DirectSound software buffer. The constructor builds a wave
 * format from the given bits, channels and rate, creates the buffer and registers three position
 * notifications on it. Callers then write decoded chunks through Add, which moves a wrap-around
 * write offset forward. Play zero-fills the buffer and resets the offset and frequency. Pause
 * stops the buffer and makes Add drop data until Play runs again. Failures during setup and during
 * Play's writes are only printed to the debug output.
 */
#define DEBUG
using System;
using System.IO;
using System.Diagnostics;
using System.Threading; 
using Microsoft.DirectX.DirectSound;
using Buffer = Microsoft.DirectX.DirectSound.Buffer;


namespace DirectXWrapper { 
    public class Player 
    {
      
        CaptureBufferDescription captureBufferDescription;
        WaveFormat waveFormat;
        Capture capture;
        int bufferSize;
        Device device;
        public SecondaryBuffer playbackBuffer;
        public bool AutoFreq;
        BufferDescription playbackBufferDescription;
        /// <summary>
        /// A zero-filled block that Play writes to silence the buffer; it is one byte shorter than
        /// the 24,000,001-byte playback buffer.
        /// </summary>
        byte[] b = new byte[24000000];
        AutoResetEvent SecBufNotifyAtBegin = new AutoResetEvent(false);
        AutoResetEvent SecBufNotifyAtOneThird = new AutoResetEvent(false);
        AutoResetEvent SecBufNotifyAtTwoThirds = new AutoResetEvent(false);
        WaitHandle[] SecBufWaitHandles = new WaitHandle[3];
        BufferPositionNotify[] MyBufferPositions = new BufferPositionNotify[3];  //create  EventnotifyHandle-Array
        System.IO.MemoryStream m_sream = new System.IO.MemoryStream();
        int m_blockAlin = 0;
        Notify MyNotify = null;
        ManualResetEvent m_evt = new ManualResetEvent(true);
        /// <summary>
        /// Byte offset where the next Add writes; Play sets it to the buffer's write position.
        /// </summary>
        public int iStart = 0;
        /// <summary>
        /// Set by Pause and cleared by Play; while it is true, Add discards incoming chunks.
        /// </summary>
        private bool m_bStopNow = false;

        public Player(Int16 iBitPerSapmle, Int16 schannels, Int32 isamplesPerSecond, IntPtr Handle)
        {           
            // Setup the primary and secondary buffer
            Initialize(iBitPerSapmle, schannels, isamplesPerSecond, Handle);
        }

        public WaveFormat WaveFormat
        {
            get { return waveFormat; }
            set { waveFormat = value; }
        }

        void Initialize(Int16 iBitPerSapmle, Int16 schannels, Int32 isamplesPerSecond, IntPtr Handle)
        {

            try
            {
                device = new Device();
                device.SetCooperativeLevel(Handle, CooperativeLevel.Normal);


                CaptureDevicesCollection colKS = new CaptureDevicesCollection();
                // Index 0 is the first capture device; capture stays null when none is present.
                if (colKS.Count > 0)
                {
                    DeviceInformation di = colKS[0];
                    capture = new Capture(di.DriverGuid);
                }

                Int16 channels = schannels;
                Int16 bitsPerSample = iBitPerSapmle;
                Int32 samplesPerSecond = isamplesPerSecond;

                waveFormat = new WaveFormat();
                waveFormat.Channels = channels;
                waveFormat.FormatTag = WaveFormatTag.Pcm;
                waveFormat.SamplesPerSecond = samplesPerSecond;
                waveFormat.BitsPerSample = bitsPerSample;
                // Bytes per frame is channels times bytes per sample: 2 channels of 16 bits give
                // 4, so at 44,100 Hz the average rate is 176,400 bytes per second.
                waveFormat.BlockAlign = (Int16)(channels * (bitsPerSample / 8));
                waveFormat.AverageBytesPerSecond = waveFormat.BlockAlign * samplesPerSecond;

                captureBufferDescription = new CaptureBufferDescription();
                // Holds one fifth of a second, e.g. 176,400 / 5 = 35,280 bytes.
                captureBufferDescription.BufferBytes = waveFormat.AverageBytesPerSecond / 5;
                captureBufferDescription.Format = waveFormat;

                playbackBufferDescription = new BufferDescription();
                // 48,000,000 / 2 + 1 = 24,000,001 bytes, fixed whatever the wave format.
                playbackBufferDescription.BufferBytes = 48000000 / 2 + 1;
                playbackBufferDescription.Format = waveFormat;
                playbackBufferDescription.Flags = BufferDescriptionFlags.LocateInSoftware |
                                                  BufferDescriptionFlags.ControlFrequency |
                                                  BufferDescriptionFlags.ControlPan |
                                                  BufferDescriptionFlags.ControlVolume |
                                                  BufferDescriptionFlags.ControlEffects |
                                                  BufferDescriptionFlags.GlobalFocus;

                playbackBufferDescription.ControlPan = true;
                playbackBufferDescription.LocateInSoftware = true;
                playbackBufferDescription.StickyFocus = true;
                playbackBufferDescription.CanGetCurrentPosition = true;
                playbackBufferDescription.ControlPositionNotify = true;
                               

                playbackBuffer = new SecondaryBuffer(playbackBufferDescription, device);
                bufferSize = playbackBufferDescription.BufferBytes;
                MyNotify = new Notify(playbackBuffer);               

                m_blockAlin = waveFormat.BlockAlign;

                // Notifications fire at byte offsets 0, 8000 and 16000, each signalling its own
                // auto-reset event; the same events are stored in SecBufWaitHandles so they can be
                // waited on together.
                MyBufferPositions[0].Offset = 0;
                MyBufferPositions[0].EventNotifyHandle = SecBufNotifyAtBegin.SafeWaitHandle.DangerousGetHandle();
                MyBufferPositions[1].Offset = 8000;
                MyBufferPositions[1].EventNotifyHandle = SecBufNotifyAtOneThird.SafeWaitHandle.DangerousGetHandle();
                MyBufferPositions[2].Offset = 16000;
                MyBufferPositions[2].EventNotifyHandle = SecBufNotifyAtTwoThirds.SafeWaitHandle.DangerousGetHandle();
                //create  WaitHandle-Array
                SecBufWaitHandles[0] = SecBufNotifyAtBegin;
                SecBufWaitHandles[1] = SecBufNotifyAtOneThird;
                SecBufWaitHandles[2] = SecBufNotifyAtTwoThirds;
                //pass  PositionNotify-Array  to  DirectSound  
                MyNotify.SetNotificationPositions(MyBufferPositions);
                
                AutoFreq = true;
                
            }
            catch (Exception ex)
            {
                  // Setup stops at the first failing step, so fields assigned after it keep their
                  // null or default values.
                  Debug.Print(ex.Message);
            }
        }


        /// <summary>
        /// Writes only when bWait is true and playback is not paused. The offset wraps modulo the
        /// buffer size: 23,999,000 plus a 2,000-byte chunk gives 999. The caller's array is then
        /// resized to length zero, so the caller sees the chunk as consumed.
        /// </summary>
        public void Add(ref byte[] byteDecodedData, bool bWait, ref int iReadPos)
        {
            if ((bWait) && (!m_bStopNow))
            {
                playbackBuffer.Write(iStart, byteDecodedData, LockFlag.None);

                iStart = (iStart + byteDecodedData.Length) % bufferSize;
                Array.Resize(ref byteDecodedData, 0);

            }
        }

        /// <summary>
        /// Sets m_evt and clears the stop flag first, so Add accepts data again.
        /// </summary>
        public bool Play()
        {
            m_evt.Set();
            m_bStopNow = false;
            Array.Clear(b, 0, b.Length);

            byte[] d = new byte[100];
            try
            {
                // Writes 100 bytes with the EntireBuffer lock flag, then writes the
                // 24,000,000-byte zero block at the current write position.
                playbackBuffer.Write(0, d, LockFlag.EntireBuffer);
                playbackBuffer.Write(playbackBuffer.WritePosition, b, LockFlag.None);                
            }
            catch(Exception e)
            {
                Debug.Print(e.Message);
            }

            // The next Add starts at the write position that results from moving the play cursor
            // to byte 1.
            playbackBuffer.SetCurrentPosition(1);
            iStart = playbackBuffer.WritePosition;            
            // The frequency is fixed at 7500 Hz, whatever sample rate the format was built with.
            playbackBuffer.Frequency = 7500;

            // Always returns false.
            return false;
        }

        public void Pause()
        {
            // Resets m_evt and sets the stop flag, so Add ignores data until Play is called.
            m_evt.Reset();
            playbackBuffer.Stop();
            m_bStopNow = true;

             
        }
    }
}
