/*
 * Holds one voice channel of a device. Init finds or creates the thread dump for ChannelIndex,
 * then builds a write buffer with one reader and a file recorder on that dump. WriteBuffer pushes
 * left and right audio into that buffer and raises ReceiveBuffer, ReadBuffer pops from the reader,
 * and Done detaches it. Init must run before the buffer methods, because the buffers are created
 * only there.
 */
using System;
using LanriLio;

namespace WelneNex
{
    public class CVoiceChannel
    {

        public delegate void ReceiveBufferEventDelegate(byte[] leftbuffer, byte[] rightBuffer);

        public event ReceiveBufferEventDelegate ReceiveBuffer;

        /// <summary>
        /// Used both as the write buffer's init size and as the count passed to each Pop in
        /// ReadBuffer.
        /// </summary>
        private const int BufferSize = 128;
        private readonly CDevice _device;
        private Generals.CWriteBuffer _writeBuffer;
        private Generals.CReadBuffer _readBuffer;

        public bool IsRecording;
        public int ChannelIndex;
        public int ChannelType { get; set; }
        public int LeftBufferIndex { get; set; }
        public int RightBufferIndex;

        public CFileRecorder Recorder;

        public CVoiceChannel(CDevice device)
        {
            try
            {
                _device = device;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + ex.Message, 1);
            }
        }

        public bool Init()
        {
            try
            {
                // ChannelIndex must be set before Init, since it selects the device's existing
                // dump; a new CThreadDump is built only when the search returns null.
                var dump = _device.SearchDumpThreadList(ChannelIndex);

                if (dump == null)
                {
                    dump = new CThreadDump(_device, ChannelIndex);
                }

                _writeBuffer = new Generals.CWriteBuffer();
                _writeBuffer.Init(BufferSize);
                _readBuffer = _writeBuffer.CreateReader();

                Recorder = new CFileRecorder(dump);
                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("Init - " + ex.Message, 1);
                return false;
            }
        }

        public void WriteBuffer(byte[] leftBuffer, byte[] rightBuffer)
        {
            // Left goes in first and right after it, into the same buffer. A null leftBuffer
            // throws here, while a null rightBuffer is skipped.
            _writeBuffer.Push(leftBuffer, leftBuffer.Length);
            if (rightBuffer != null)
                _writeBuffer.Push(rightBuffer, rightBuffer.Length);
            if (ReceiveBuffer != null)
                ReceiveBuffer(leftBuffer, rightBuffer);
        }

        public int ReadBuffer(ref byte[] buffer)
        {
            return _readBuffer.Pop(ref buffer, BufferSize);
        }

        public bool Done()
        {
            try
            {
                // On any exception this logs with the device's jumper and USB id and returns
                // false.
                _writeBuffer.FreeReader(_readBuffer);
                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return false;
            }
        }

        public override string ToString()
        {
            return "VoiceChannel - " + ChannelIndex.ToString();
        }
    }
}
