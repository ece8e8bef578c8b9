/*
 * Streams one slice of a device's incoming data to TCP clients on PortNumber. The constructor
 * attaches a reader to Device.DeviceWriteBuffer and prepares an outgoing packet queue. One of the
 * Start…Stream methods records what to stream in StreamType and its selector field, then calls
 * Start. Start launches the TCP server over that queue and then the worker thread. The worker pops
 * 12 KB blocks from the reader and cuts out the requested part. It queues that part as raw bytes
 * or as UTF-8 hex text for the server to send. Stop ends the worker and the server; on leaving its
 * loop, the worker releases the reader and completes the queue.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using Generals;
using Generals.Models;
using LanriLio;
using Network;

namespace WelneNex
{
    public class CThreadTcpStream
    {
        /// <summary>
        /// 12288 bytes per pop. This holds three 4096-byte regions for StreamType 2, or 96 slots of
        /// 128 bytes for StreamTypes 3 to 5.
        /// </summary>
        private const int BufferSize = 12 * 1024;

        private readonly Thread _thread;
        public readonly CDevice Device;
        /// <summary>
        /// One-based: RdNumber n selects bytes (n−1)·4096 to n·4096−1 of each block, so only 1 to 3
        /// fit.
        /// </summary>
        public int RdNumber;
        public int BufferIndex;
        public int ChannelIndex;
        /// <summary>
        /// Volatile, so Stop's write on another thread is seen by the worker without locking.
        /// </summary>
        private volatile bool _terminated;
        /// <summary>
        /// The worker pushes packets here and the TCP server is started with this same queue as its
        /// source of outgoing data.
        /// </summary>
        private readonly CGenericWriteBuffer<CBytePacket> _sendDataWriteBuffer;
        private readonly CByteTrdTCPServer _tcpServer;
        public int PortNumber;
        /// <summary>
        /// Selects how ThreadBody slices each block (see the table below). None of the starters in
        /// this class set 1. Default 0 matches no case, so nothing is sent.
        /// </summary>
        public int StreamType;
        /// <summary>
        /// 1: Device.DeviceWriteBuffer 
        /// 2: Device.DeviceWriteBuffer | UsbEndpoint Rd
        /// 3: Device.DeviceWriteBuffer | UsbEndpoint Rd | In Rd Buffer Index Channel
        /// 4: Device.DeviceWriteBuffer | UsbEndpoint Rd | ChannelIndex
        /// 5: Device.DeviceWriteBuffer | UsbEndpoint Rd | ChannelIndex
        /// </summary>
        private readonly CReadBuffer _deviceBufferReader;
        /// <summary>
        /// False by default, which sends each slice as hex text. True sends the raw bytes.
        /// </summary>
        private readonly bool _sendByte;

        public CThreadTcpStream(CDevice device, int portNumber, bool sendByte = false)
        {
            Device = device;
            PortNumber = portNumber;
            _sendByte = sendByte;

            _thread = new Thread(ThreadBody);
            _sendDataWriteBuffer = new CGenericWriteBuffer<CBytePacket>();
            _sendDataWriteBuffer.Init(1000);
            _deviceBufferReader = new CReadBuffer();
            // The reader comes from the device buffer. The worker hands it back through FreeReader
            // when its loop ends.
            _deviceBufferReader = Device.DeviceWriteBuffer.CreateReader();
            _deviceBufferReader.Init();

            _tcpServer = new CByteTrdTCPServer();
            _tcpServer.OnClientConnected += OnClientConnected;
            _tcpServer.OnClientDisconnected += OnClientDisconnected;
            _tcpServer.OnDataReceived += OnDataReceived;
            _tcpServer.OnLog += TcpServerOnLog;
        }

        /// <summary>
        /// Shared by every Start…Stream method, and must run after StreamType and the selector
        /// fields are set. The stream name only feeds the log lines.
        /// </summary>
        private CallResult Start(int portNum)
        {
            try
            {
                var streamName = string.Empty;
                switch (StreamType)
                {
                    case 2:
                        streamName = $"Rd{RdNumber}";
                        break;
                    case 3:
                        streamName = $"Rd{RdNumber} BufferIndex: {BufferIndex}";
                        break;
                    case 4:
                        streamName = $"Voice ChannelIndex: {ChannelIndex}";
                        break;
                    case 5:
                        streamName = $"Data ChannelIndex: {ChannelIndex}";
                        break;
                }
                CMainControl.AddReportLog(
                    $"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Streaming Starting On Port {PortNumber} For {streamName}", 1);
                // An empty host string is passed with the port. A false result is reported as
                // Error without starting the worker.
                if ( !_tcpServer.Start("", portNum, _sendDataWriteBuffer))
                {
                    CMainControl.AddErrorLog($"Starting TCPServer", 1);
                    return CallResult.Error;
                }

                Thread.Sleep(1000);
                WinApi.TimeBeginPeriod(4);
                // The worker thread cannot be restarted. Calling any Start…Stream again on this
                // instance fails in this line and returns Error, so a new instance is needed after
                // Stop.
                _thread.Start();
                CMainControl.AddReportLog(
                    $"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Streaming Started Successfully On Port {PortNumber} For {streamName}", 1);
                return CallResult.Ok;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"Start Tcp Stream - {e.Message}", 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// Streams one 4096-byte region per block. For example, rdNumber 2 sends bytes 4096–8191.
        /// </summary>
        public CallResult StartRdStream(int rdNumber)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Rd Stream Starting. Rd{rdNumber}", 1);
                StreamType = 2;
                RdNumber = rdNumber;
                var res = Start(PortNumber);
                if (res == CallResult.Ok)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Rd Stream Started Successfully. Rd{rdNumber}", 1);
                }
                else
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Rd Stream Failed To Start. Rd{rdNumber}", 1);
                }
                return res;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - {e.Message}", 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// Streams one 128-byte slot per block, chosen by bufferIndex (0–95).
        /// </summary>
        public CallResult StartBufferStream(int rdNumber, int bufferIndex)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Buffer Stream Starting. Rd:{rdNumber} BufferIndex:{bufferIndex}", 1);
                StreamType = 3;
                RdNumber = rdNumber;
                BufferIndex = bufferIndex;
                var res = Start(PortNumber);
                if (res == CallResult.Ok)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Buffer Stream Started Successfully. Rd:{rdNumber} BufferIndex:{bufferIndex}", 1);
                }
                else
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Buffer Stream Failed To Start. Rd:{rdNumber} BufferIndex:{bufferIndex}", 1);
                }
                return res;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - {e.Message}", 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// The channel is resolved by ChannelIndex inside the worker, not here. An unknown index
        /// still returns Ok, and the worker then stops itself.
        /// </summary>
        public CallResult StartVoiceChannelStream(int channelIndex)
        {
            try
            {
                ChannelIndex = channelIndex;
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - VoiceChannel Stream Starting. VoiceChannel:{channelIndex}", 1);
                StreamType = 4;
                var res = Start(PortNumber);
                if (res == CallResult.Ok)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - VoiceChannel Stream Started Successfully. VoiceChannel:{channelIndex}", 1);
                }
                else
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - VoiceChannel Stream Failed To Start. VoiceChannel:{channelIndex}", 1);
                }
                return res;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - {e.Message}", 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// Like StartVoiceChannelStream, but looks the index up in the device's read data channel
        /// list. Its log text reuses the VoiceChannel wording.
        /// </summary>
        public CallResult StartDataChannelStream(int channelIndex)
        {
            try
            {
                ChannelIndex = channelIndex;
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - DataChannel Stream Starting.VoiceChannel:{channelIndex}", 1);
                StreamType = 5;
                var res = Start(PortNumber);
                if (res == CallResult.Ok)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - VoiceChannel Stream Started Successfully. VoiceChannel:{channelIndex}", 1);
                }
                else
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - VoiceChannel Stream Failed To Start. VoiceChannel:{channelIndex}", 1);
                }
                return res;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - {e.Message}", 1);
                return CallResult.Error;
            }
        }

        /// <summary>
        /// Each pass pops at most one block, builds lstResult from it, queues it if non-empty, and
        /// sleeps 8 ms. The outer try catches failures from the cleanup after the loop.
        /// </summary>
        private void ThreadBody()
        {
            try
            {
                var lstResult = new List<byte>();
                while (!_terminated)
                {
                    try
                    {
                        lstResult.Clear();
                        // A new array is allocated on each pass.
                        var bRes = new byte[BufferSize];
                        switch (StreamType)
                        {
                            //All Rd
                            case 1:
                                if (_deviceBufferReader.Pop(ref bRes, BufferSize) == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    lstResult.AddRange(bRes);
                                }
                                break;
                            case 2:
                                if (_deviceBufferReader.Pop(ref bRes, BufferSize) == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    var b = new byte[4096];
                                    // With RdNumber 3 the copy starts at 8192 and takes 4096
                                    // bytes, ending exactly at the block's last byte. RdNumber 4
                                    // or 0 throws, and the catch below ends the stream.
                                    Array.Copy(bRes, ((RdNumber - 1) * 4096), b, 0, 4096);
                                    lstResult.AddRange(b);
                                }
                                break;
                            //Rd On Buffer Base                                              
                            case 3:
                                if (_deviceBufferReader.Pop(ref bRes, BufferSize) == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    var b = new byte[128];
                                    // With BufferIndex 5, bytes 640–767 are sent.
                                    Array.Copy(bRes, BufferIndex * 128, b, 0, 128);
                                    lstResult.AddRange(b);
                                }
                                break;
                            //Rd On ChannelIndex Base
                            case 4:
                                // The lookup repeats on every pass, so a channel removed from the
                                // list later also stops the stream.
                                var vc = Device.DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == ChannelIndex);
                                if (vc == null)
                                {
                                    CMainControl.AddErrorLog($"VoiceChannel Index Is Incorrect. VoiceChannel Index: {ChannelIndex}", 1);
                                    _terminated = true;
                                    return;
                                }
                                if (_deviceBufferReader.Pop(ref bRes, BufferSize) == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    var b = new byte[128];
                                    Array.Copy(bRes, vc.LeftBufferIndex * 128, b, 0, 128);
                                    lstResult.AddRange(b);
                                    // For ChannelType 4, the slot at RightBufferIndex is appended
                                    // after the left one, giving 256 bytes per block. Reusing b is
                                    // fine because AddRange has already copied its contents.
                                    if (vc.ChannelType == 4)
                                    {
                                        Array.Copy(bRes, vc.RightBufferIndex * 128, b, 0, 128);
                                        lstResult.AddRange(b);
                                    }
                                }
                                break;
                            case 5:
                                var dc = Device.DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == ChannelIndex);
                                if (dc == null)
                                {
                                    CMainControl.AddErrorLog($"DataChannel Index Is Incorrect. DataChannel Index: {ChannelIndex}", 1);
                                    _terminated = true;
                                    return;
                                }
                                if (_deviceBufferReader.Pop(ref bRes, BufferSize) == CWriteBuffer.QUEUE_NOERROR)
                                {
                                    var b = new byte[128];
                                    // Same slot arithmetic as StreamType 3, with the slot taken
                                    // from the data channel's BufferIndex.
                                    Array.Copy(bRes, dc.BufferIndex * 128, b, 0, 128);
                                    lstResult.AddRange(b);
                                }
                                break;
                        }
                        // A failed pop leaves lstResult empty, so nothing is queued for that pass.
                        if (lstResult.Any())
                            _sendDataWriteBuffer.Push(new CBytePacket
                            {
                                Data = _sendByte ? lstResult.ToArray() : UTF8Encoding.UTF8.GetBytes(lstResult.ToHexStr())
                            });
                        Thread.Sleep(8);
                    }
                    catch (Exception e)
                    {
                        CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - {e.Message}", 1);
                        // Unlike the save-buffer thread, any error here leaves the loop and ends
                        // streaming for good.
                        break;
                    }
                }
                // This runs after the loop ends, whether through _terminated or the break above.
                Device.DeviceWriteBuffer.FreeReader(_deviceBufferReader);
                _sendDataWriteBuffer.Done();
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"ThreadBody - {e.Message}", 1);
            }
        }

        private void TcpServerOnLog(CLogInfo logInfo)
        {
            CMainControl.AddReportLog(logInfo.Msg, 1);
        }

        /// <summary>
        /// The stream name is only used for logging. StreamType 5 falls through with an empty name.
        /// </summary>
        public CallResult Stop()
        {
            try
            {
                var streamName = string.Empty;
                switch (StreamType)
                {
                    case 2:
                        streamName = $"Rd{RdNumber}";
                        break;
                    case 3:
                        streamName = $"Rd{RdNumber} BufferIndex: {BufferIndex}";
                        break;
                    case 4:
                        streamName = $"ChannelIndex: {ChannelIndex}";
                        break;
                }
                CMainControl.AddReportLog(
                    $"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Streaming Stopping On Port: {PortNumber} For {streamName}", 1);
                // The flag is raised before the server is stopped, so the worker stops producing
                // while the clients are being disconnected.
                _terminated = true;
                _tcpServer.DisconnectAllClients();
                _tcpServer.Stop();
                // The IsAlive check lets Stop succeed even if the worker was never started or has
                // already exited.
                if (_thread.IsAlive) _thread.Join();
                CMainControl.AddReportLog(
                    $"CardJumper: {CGeneral.ConvertToHex(Device.DeviceInfo.CardJumper_UInt64)} UsbId: {Device.DeviceInfo.UsbId} - Streaming Stopped Successfully On Port: {PortNumber} For {streamName}", 1);
                return CallResult.Ok;
            }
            catch (Exception e)
            {
                CMainControl.AddExceptionLog($"Stop Tcp Stream - {e.Message}", 1);
                return CallResult.Error;
            }
        }

        protected void OnClientConnected(CByteTCPConnectedClient client)
        {

        }

        protected void OnClientDisconnected(CByteTCPConnectedClient client)
        {

        }

        /// <summary>
        /// Data sent by clients is ignored. The connection is used only for outgoing data.
        /// </summary>
        protected void OnDataReceived(byte[] buf, int packetSize, CByteTCPConnectedClient client)
        {

        }
    }
}
