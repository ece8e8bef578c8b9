/*
 * Streams decoded PCM audio into one large DirectSound secondary buffer. The constructor builds
 * the wave format, a 24,000,000-byte playback buffer with three position notifications, and a
 * capture object for the first capture device. Play zero-fills the buffer and takes the write
 * offset from the buffer's write cursor. Add writes each block at that offset and, when AutoFreq
 * is on, sets the playback frequency from how far the offset leads the play cursor. Pause stops
 * the buffer and sets a flag that makes Add skip writes until Play clears it.
 */
using System;
using Microsoft.DirectX.DirectSound;
using System.Threading;
using System.Diagnostics;
using System.IO;

namespace DirectXWrapper
{
    public class Player
    {
        private CaptureBufferDescription captureBufferDescription;
        private WaveFormat waveFormat;
        private Capture capture;
        private int bufferSize;
        private Device device;
        public SecondaryBuffer playbackBuffer;
        public bool AutoFreq = false;


        /// <summary>
        /// Scratch block the same size as the playback buffer; Play zero-fills it and writes it
        /// over the whole buffer to silence old audio.
        /// </summary>
        private byte[] b = new byte[24 * 1000 * 1000];

        private Microsoft.DirectX.DirectSound.BufferDescription playbackBufferDescription;
        /// <summary>
        /// Auto-reset events signalled by DirectSound when the play cursor reaches the offsets
        /// registered in Initialize.
        /// </summary>
        private AutoResetEvent SecBufNotifyAtBegin = new AutoResetEvent(false);
        private AutoResetEvent SecBufNotifyAtOneThird = new AutoResetEvent(false);
        private AutoResetEvent SecBufNotifyAtTwoThirds = new AutoResetEvent(false);
        private WaitHandle[] SecBufWaitHandles = new WaitHandle[3];
        private BufferPositionNotify[] MyBufferPositions = new BufferPositionNotify[3];
        private MemoryStream m_sream = new MemoryStream();
        private int m_blockAlin = 0;

        private Notify MyNotify = null;

        /// <summary>
        /// Starts signalled; Play sets it and Pause resets it.
        /// </summary>
        private ManualResetEvent m_evt = new ManualResetEvent(true);
        private bool m_bStopNow = false;
        /// <summary>
        /// Byte offset in the playback buffer where Add writes next; always kept below the buffer
        /// size by the modulo in Add.
        /// </summary>
        public int iStart = 0;
        /// <summary>
        /// Last measured lead of iStart over the play cursor, recomputed at the start of each Add
        /// call.
        /// </summary>
        private int iDef = -1;


        public Player(short iBitPerSapmle, short schannels, int isamplesPerSecond,
               IntPtr Handle)
        {
            Initialize(iBitPerSapmle, schannels, isamplesPerSecond, Handle);
        }

        public WaveFormat WaveFormat
        {
            get { return waveFormat; }
            set { waveFormat = value; }
        }
        /// <summary>
        /// Any exception here is printed to debug output and not rethrown, so a failing step leaves
        /// the fields after it unset.
        /// </summary>
        private void Initialize(short iBitPerSapmle, short schannels, int isamplesPerSecond,
            IntPtr Handle)
        {
            try
            {
                device = new Device();
                device.SetCooperativeLevel(Handle, CooperativeLevel.Normal);
                CaptureDevicesCollection captureDevicesCollection = new
                    CaptureDevicesCollection();
                try
                {
                    // A missing capture device is caught here on its own, so playback setup still
                    // goes on.
                    DeviceInformation captureDevice = captureDevicesCollection[0];
                    capture = new Capture(captureDevice.DriverGuid);
                }
                catch (Exception ce)
                { Debug.Print(ce.Message); }
                short channels = schannels;
                short bitPerSample = iBitPerSapmle;
                int samplesPerSecond = isamplesPerSecond;
                waveFormat = new WaveFormat();
                waveFormat.Channels = channels;
                waveFormat.FormatTag = WaveFormatTag.Pcm;
                waveFormat.SamplesPerSecond = samplesPerSecond;
                waveFormat.BitsPerSample = bitPerSample;
                // Bytes per sample frame, e.g. 1 channel at 16 bits gives 2, and 8000 samples per
                // second then give 16000 bytes per second.
                waveFormat.BlockAlign = (short)(channels * (bitPerSample / 8));
                waveFormat.AverageBytesPerSecond = waveFormat.BlockAlign *
                   samplesPerSecond;
                captureBufferDescription = new CaptureBufferDescription();
                // One fifth of a second of audio, e.g. 16000 / 5 = 3200 bytes.
                captureBufferDescription.BufferBytes =
                   waveFormat.AverageBytesPerSecond / 5;
                captureBufferDescription.Format = waveFormat;
                playbackBufferDescription = new Microsoft.DirectX.DirectSound.BufferDescription();
                playbackBufferDescription.BufferBytes = 24 * 1000 * 1000;
                playbackBufferDescription.Format = waveFormat;
                playbackBufferDescription.Flags = BufferDescriptionFlags.ControlFrequency |
                   BufferDescriptionFlags.ControlPan | BufferDescriptionFlags.ControlVolume |
                    BufferDescriptionFlags.ControlEffects | BufferDescriptionFlags.GlobalFocus
                   | BufferDescriptionFlags.LocateInSoftware;
                playbackBufferDescription.ControlPan = true;
                playbackBufferDescription.LocateInSoftware = true;
                playbackBufferDescription.StickyFocus = true;
                playbackBufferDescription.CanGetCurrentPosition = true;
                playbackBufferDescription.ControlPositionNotify = true;
                playbackBuffer = new SecondaryBuffer(playbackBufferDescription, device);
                bufferSize = playbackBufferDescription.BufferBytes;
                MyNotify = new Notify(playbackBuffer);
                m_blockAlin = waveFormat.BlockAlign;
                // Registers notifications at byte offsets 0, 8000 and 16000; each entry pairs an
                // offset with the native handle of its event.
                MyBufferPositions[0].Offset = 0;
                MyBufferPositions[0].EventNotifyHandle =
                    SecBufNotifyAtBegin.SafeWaitHandle.DangerousGetHandle();
                MyBufferPositions[1].Offset = 8000;
                MyBufferPositions[1].EventNotifyHandle =
                    SecBufNotifyAtOneThird.SafeWaitHandle.DangerousGetHandle();
                MyBufferPositions[2].Offset = 16000;
                MyBufferPositions[2].EventNotifyHandle =
                    SecBufNotifyAtTwoThirds.SafeWaitHandle.DangerousGetHandle();
                SecBufWaitHandles[0] = SecBufNotifyAtBegin;
                SecBufWaitHandles[1] = SecBufNotifyAtOneThird;
                SecBufWaitHandles[2] = SecBufNotifyAtTwoThirds;
                // Hands the three positions to DirectSound only after every entry is filled.
                MyNotify.SetNotificationPositions(MyBufferPositions);
                AutoFreq = true;
            }
            catch (Exception e)
            { Debug.Print(e.Message); }
        }

        /// <summary>
        /// Write new data into to the buffer
        /// </summary>
        /// <param name="bWait">bool whether to write the data</param>
        /// 
        public void Add(ref byte[] byteDecodedData, bool bWait, ref int iReadPos)
        {
            // Positive when the write offset is ahead of the play cursor; after iStart wraps past
            // the buffer end the difference can turn negative.
            iDef = iStart - playbackBuffer.PlayPosition;
            if (AutoFreq)
            {
                // Larger leads pick higher frequencies so playback speeds up to catch the writer,
                // e.g. a lead of 1200 bytes sets 7700 Hz; any lead of 200 or less, negative
                // included, sets 7400 Hz.
                if (iDef > 2000)
                { playbackBuffer.Frequency = 7950; }
                else if (iDef > 1500)
                { playbackBuffer.Frequency = 7850; }
                else if (iDef > 1000)
                { playbackBuffer.Frequency = 7700; }
                else if (iDef > 500)
                { playbackBuffer.Frequency = 7600; }
                else if (iDef > 300)
                { playbackBuffer.Frequency = 7500; }
                else if (iDef > 200)
                { playbackBuffer.Frequency = 7450; }

                else
                { playbackBuffer.Frequency = 7400; }
            }
            // The frequency is adjusted even when nothing is written, but writing needs bWait true
            // and no Pause since the last Play.
            if (bWait && !m_bStopNow)
            {
                // Write data
                playbackBuffer.Write(iStart, byteDecodedData, LockFlag.None);
                // The offset wraps at the end of the buffer, so it always stays within the
                // 24,000,000-byte buffer.
                iStart = (iStart + byteDecodedData.Length) % bufferSize;



                // The caller's array is resized to zero through the ref parameter, so it reads as
                // consumed after a write.
                Array.Resize(ref byteDecodedData, 0);


            }
        }
        

        /// <summary>
        /// Clears the playback buffer and resets its position
        /// </summary>
        /// <returns>always false</returns>
        public bool Play()
        {
            // Reverses Pause: signals the event and clears the stop flag so Add writes again.
            m_evt.Set();
            m_bStopNow = false;
            Array.Clear(b, 0, b.Length);
            playbackBuffer.Write(0, b, LockFlag.None);
            // Moves the play cursor to offset 1, and iStart is then read from the buffer's write
            // cursor so writing starts just ahead of playback.
            playbackBuffer.SetCurrentPosition(1);
            iStart = playbackBuffer.WritePosition;
            // Starts at 7500 Hz, a middle value of the range Add chooses from.
            playbackBuffer.Frequency = 7500;
            return false;
        }

        /// <summary>
        /// Stops the playback buffer
        /// </summary>
        public void Pause()
        {
            // The stop flag set here makes Add skip writes until Play clears it.
            m_evt.Reset();
            playbackBuffer.Stop();
            m_bStopNow = true;
        }
    }
}
