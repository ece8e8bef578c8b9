using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using Generals;
using Generals.Models;
using LanriLio;
using Network;

namespace WelneNex
{
    /// <summary>
    /// Per-card worker that takes 12 KB blocks from the device write buffer, hands each mapped
    /// 128-byte channel slice to the message processor, and hosts three TCP servers.
    /// </summary>
    public class CThreadProcess
    {
        private const int SyncValue = 3359795;

        private readonly CDevice _device;
        private readonly Thread _thread;
        private bool _terminated;

        private readonly CReadBuffer _deviceReadBuffer;

        private readonly CGenericWriteBuffer<CBytePacket> _mipsSendDataWriteBuffer;
        private readonly CGenericWriteBuffer<CBytePacket> _dataReadySendDataWriteBuffer;
        private readonly CGenericWriteBuffer<CBytePacket> _rdDiffSendDataWriteBuffer;

        private readonly CByteTrdTCPServer _mipsTcpServer;
        private readonly CByteTrdTCPServer _dataReadyTcpServer;
        private readonly CByteTrdTCPServer _rdDiffTcpServer;

        private CInfMessageExecuter _messageExecuter;

        private bool Terminated
        {
            get
            {
                lock (_terminateLock)
                    return _terminated;
            }
            set
            {
                lock (_terminateLock)
                    _terminated = value;
            }
        }
        private readonly object _terminateLock = new object();

        List<CBufferProcessor> m_listbuffProcessor = new List<CBufferProcessor>();


        public CThreadProcess(CDevice device)
        {
            _device = device;
            _thread = new Thread(ThreadBody)
            {
                Priority = ThreadPriority.Highest,
                Name = "CThreadProcess: "+_device.DeviceInfo.UsbId
            };
            _messageExecuter = new CInfMessageExecuter(device);

            _deviceReadBuffer = new CReadBuffer();
            // The reader returned by the device replaces the instance created just above, and
            // ThreadBody gives it back through FreeReader once it leaves its loop.
            _deviceReadBuffer = _device.DeviceWriteBuffer.CreateReader();
            _deviceReadBuffer.Init();

            _mipsSendDataWriteBuffer = new CGenericWriteBuffer<CBytePacket>();
            _mipsSendDataWriteBuffer.Init(1000);

            _dataReadySendDataWriteBuffer = new CGenericWriteBuffer<CBytePacket>();
            _dataReadySendDataWriteBuffer.Init(1000);

            _rdDiffSendDataWriteBuffer = new CGenericWriteBuffer<CBytePacket>();
            _rdDiffSendDataWriteBuffer.Init(1000);

            _mipsTcpServer = new CByteTrdTCPServer();
            _mipsTcpServer.OnClientConnected += OnClientConnected;
            _mipsTcpServer.OnClientDisconnected += OnClientDisconnected;
            _mipsTcpServer.OnDataReceived += OnDataReceived;
            _mipsTcpServer.OnLog += TcpServerOnLog;

            _dataReadyTcpServer = new CByteTrdTCPServer();
            _dataReadyTcpServer.OnClientConnected += OnClientConnected;
            _dataReadyTcpServer.OnClientDisconnected += OnClientDisconnected;
            _dataReadyTcpServer.OnDataReceived += OnDataReceived;
            _dataReadyTcpServer.OnLog += TcpServerOnLog;

            _rdDiffTcpServer = new CByteTrdTCPServer();
            _rdDiffTcpServer.OnClientConnected += OnClientConnected;
            _rdDiffTcpServer.OnClientDisconnected += OnClientDisconnected;
            _rdDiffTcpServer.OnDataReceived += OnDataReceived;
            _rdDiffTcpServer.OnLog += TcpServerOnLog;
        }
        public CallResult Start()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - Process Thread Started", 1);

                Terminated = false;

                // Servers start in order and the first failure returns Error; servers already
                // started are left running, and the thread is not started.
                if (!_mipsTcpServer.Start("", _device.DeviceInfo.MipsTcpPort, _mipsSendDataWriteBuffer))
                {
                    CMainControl.AddErrorLog("Starting Mips TCPServer", 1);
                    return CallResult.Error;
                }
                if (!_dataReadyTcpServer.Start("", _device.DeviceInfo.DataReadyTcpPort, _dataReadySendDataWriteBuffer))
                {
                    CMainControl.AddErrorLog("Starting Data Ready TCPServer", 1);
                    return CallResult.Error;
                }
                if (!_rdDiffTcpServer.Start("", _device.DeviceInfo.RdDiffTcpPort, _rdDiffSendDataWriteBuffer))
                {
                    CMainControl.AddErrorLog("Starting USB Speed TCPServer", 1);
                    return CallResult.Error;
                }
                // Raises the system timer resolution so short sleeps such as the 12 ms poll below
                // are closer to their nominal length.
                Generals.WinApi.TimeBeginPeriod(8);//set delay of PACKPlay to 8ms
                _thread.Start();
                return CallResult.Success;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.Error;
            }
        }


        private void ThreadBody()
        {
            try
            {
                // Only channels with Information == 1 are processed, ordered by RealMapChannelId.
                // The running index passed to the processor counts this sorted list, not
                // BufferIndex.
                List<BuffChannelModel> sortedBuffChannelList = _device.DeviceInfo.ReadBuffChList.Where(d => d.Information == 1).OrderBy(d => d.RealMapChannelId).ToList();
                foreach (BuffChannelModel buffChannel in sortedBuffChannelList)
                {
                    m_listbuffProcessor.Add(new CBufferProcessor(_device, buffChannel));
                }
                // 128 * 8 * 12 = 12288 bytes, which covers 96 channel slices of 128 bytes.
                int buffSize = 128 * 8 * 12;//  12kb
                while (!Terminated)
                {
                    byte[] data = new byte[buffSize];
                    // Drains every queued block before sleeping, so a backlog is handled in one
                    // pass.
                    while (_deviceReadBuffer.Pop(ref data, buffSize) == CWriteBuffer.QUEUE_NOERROR)
                    {
                        byte index = 0;
                        foreach (BuffChannelModel buffChannel in sortedBuffChannelList)
                        {
                            CBufferProcessor bufP = m_listbuffProcessor.FirstOrDefault(d => d.m_Buff.BufferIndex == buffChannel.BufferIndex);
                            if (bufP != null)
                            {                               
                                byte[] chBuf = new byte[128];
                                try
                                {
                                    // The slice offset is BufferIndex * 128, so BufferIndex must
                                    // stay under 96 or the copy throws and lands in the catch
                                    // below.
                                    Array.Copy(data, buffChannel.BufferIndex * 128, chBuf, 0, 128);
                                    _device.m_msgProcessor.ProcessMessage_WithoutDD(chBuf, index);
                                }
                                catch (Exception ex)
                                {
                                    CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - (1) " + ex.Message, 1);
                                    // On a failure, the channel's interface indices are reset to
                                    // -1.
                                    buffChannel.FirstInfIndex = -1;
                                    buffChannel.SecondInfIndex = -1;
                                }
                            }
                            index++;
                        }

                    }
                    Thread.Sleep(12);
                }
                _device.DeviceWriteBuffer.FreeReader(_deviceReadBuffer);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - (2) " + ex.Message, 1);
            }
        }
        class CBufferProcessor
        {
            public BuffChannelModel m_Buff;
            public CBufferProcessor(CDevice d, BuffChannelModel buff)
            {
                m_Buff = buff;
            }
        }
        protected void OnClientConnected(CByteTCPConnectedClient client)
        {
        }

        protected void OnClientDisconnected(CByteTCPConnectedClient client)
        {
        }

        protected void OnDataReceived(byte[] buf, int packetSize, CByteTCPConnectedClient client)
        {
        }

        private void TcpServerOnLog(CLogInfo logInfo)
        {
        }

        public CallResult Stop()
        {
            try
            {
                

                // The worker sees this flag only between polls, so it can still run up to one
                // drain pass after Stop returns.
                Terminated = true;

                _mipsSendDataWriteBuffer.Done();
                _dataReadySendDataWriteBuffer.Done();
                _rdDiffSendDataWriteBuffer.Done();

                _mipsTcpServer.DisconnectAllClients();
                _mipsTcpServer.Stop();
                _dataReadyTcpServer.DisconnectAllClients();
                _dataReadyTcpServer.Stop();
                _rdDiffTcpServer.DisconnectAllClients();
                _rdDiffTcpServer.Stop();

                return CallResult.Success;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + ex.Message, 1);
                return CallResult.Error;
            }
        }
    }
}
