/*
 * Drives one card attached over USB. It reads the card's endpoints and downloads firmware when
 * fewer than seven are found; otherwise it brings up a control command service. Start must run
 * first, because it creates the write buffers and the two worker lists that later calls rely on.
 * StartIO then maps read buffers onto voice and data channels and launches the processing, device
 * and write workers. Recording and TCP streaming are started and stopped per target by looking up
 * worker objects in lists keyed by numeric type codes, and duplicates and port clashes are
 * rejected. Per-pipe error counters report each increment to clients and force a firmware reload
 * when one reaches 250.
 */
using CyUSB;
using Generals;
using Generals.Models;
using LanriLio;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using WelneNex.Models;
using WelneNex.Services;

namespace WelneNex
{
    /// <summary>
    /// Keeps per-card state in public fields and passes itself to each worker and service it
    /// creates (message processor, process, device and Inc workers, dump and stream workers,
    /// control service), so those objects get this instance together with its buffers and flags.
    /// </summary>
    public class CDevice
    {

        /// <summary>
        /// Central description of the card: the USB handle, ids, endpoint list, channel lists and
        /// the flags that the Start/Stop methods toggle, such as HasWrite, HasRead1 to 3,
        /// SendMipsBytes, SendDataReadyBytes and SendRdTimeDiff.
        /// </summary>
        public DeviceInfoModel DeviceInfo = new DeviceInfoModel();

        /// <summary>
        /// Created with the object so that Stop can close it even if StartIO never ran; StartIO
        /// starts its thread and only Stop closes it.
        /// </summary>
        public CWrite m_writeJob = new CWrite();

        /// <summary>
        /// Built in the constructor with this device; Stop closes it before anything else.
        /// </summary>
        public clsMessageProcessor m_msgProcessor;

        /// <summary>
        /// Built only on the normal Start path. When Start downloads firmware instead, it stays
        /// null unless an earlier Start built it, so CardStructJob, the buffer jobs,
        /// ProgramDownload and the write-control methods need a Start that skipped the download.
        /// </summary>
        public CControlCommandService ControlCommandService;

        /// <summary>
        /// Start creates the device write buffer and the three read-path buffers and sizes each at
        /// 2,048,000; StartIO sizes them again. The two control buffers below get only 3,072.
        /// </summary>
        public CWriteBuffer DeviceWriteBuffer;
        public CWriteBuffer Rd1WriteBuffer;
        public CWriteBuffer Rd2WriteBuffer;
        public CWriteBuffer Rd3WriteBuffer;
        public CWriteBuffer RdCtrlWriteBuffer;
        public CWriteBuffer WrCtrlWriteBuffer;

        /// <summary>
        /// These workers are created by StartIO and stay null until then. Stop and DownloadFirmware
        /// test them before stopping, while StopIO and the Inc test methods call them directly.
        /// </summary>
        private CThreadDevice _threadDevice;
        private CThreadProcess _threadProcess;
        private CIncProcess _IncProcess;


        /// <summary>
        /// StartIO sets it to true and StopIO sets it to false; this class only writes it.
        /// </summary>
        public bool m_bStartIO = false;


        /// <summary>
        /// Raised in StartIO after both mapping loops have finished and before any worker is
        /// created; StopIO clears it before it stops the workers.
        /// </summary>
        public bool IsReady = false;

        /// <summary>
        /// Set by StartDeviceDump once a device dump has started, and cleared by StopDeviceDump
        /// through the dump worker's Device reference.
        /// </summary>
        public bool IsRecording = false;

        /// <summary>
        /// The Rd1 to Rd3 recording flags are raised at the top of StartRdDump, before its
        /// duplicate check, so they stay true when that call returns Duplicate or Failed.
        /// StopRdDump clears them even when it finds no worker.
        /// </summary>
        public bool IsRd1Recording = false;

        public bool IsRd2Recording = false;

        public bool IsRd3Recording = false;

        /// <summary>
        /// Per-path TCP streaming flags. StartTcpRd raises them before its duplicate and port
        /// checks, and StopTcpRd clears them before its lookup, so they follow the last request
        /// rather than whether a stream exists.
        /// </summary>
        public bool IsRd1TcpStreaming = false;

        public bool IsRd2TcpStreaming = false;

        public bool IsRd3TcpStreaming = false;

        /// <summary>
        /// Per-pipe error counters. They are passed by reference to AddError, reported together by
        /// CreateErrorPacketAndSend and overwritten as a set by InitErrorValues.
        /// </summary>
        private int m_iErr_Rd1 = 0;
        private int m_iErr_Rd2 = 0;
        private int m_iErr_Rd3 = 0;
        private int m_iErr_Wr = 0;
        private int m_iErr_RdCtrl = 0;
        private int m_iErr_WrCtrl = 0;

        /// <summary>
        /// Marked volatile so that a write made on one thread is seen by reads on other threads
        /// without a stale cached value.
        /// </summary>
        public volatile bool CheckBytes = false;

        /// <summary>
        /// Active TCP stream workers. Start creates the list, and entries are added only after a
        /// stream reports Done. Lookups use StreamType 2 for an rd path, 3 for a buffer, 4 for a
        /// voice channel and 5 for a data channel, together with the port.
        /// </summary>
        private List<CThreadTcpStream> _tcpStreamThreadList;

        /// <summary>
        /// Active dump workers, searched by DumpType: 1 device, 2 rd path, 3 buffer, 4 voice
        /// channel, 5 data channel, 7 read control, 8 write control, 9 write. Start creates the
        /// list. The Start*Dump methods here never add to it, so entries arrive only through
        /// AddDumpThreadToList.
        /// </summary>
        private List<CThreadDump> _dumpThreadList;

        /// <summary>
        /// Volatile for the same cross-thread visibility as CheckBytes.
        /// </summary>
        public volatile bool SendTestByte = false;


        /// <summary>
        /// Registration point for dump workers. A worker with no entry here cannot be seen by the
        /// duplicate checks or found by the Stop* lookups.
        /// </summary>
        public void AddDumpThreadToList(CThreadDump th)
        {
            _dumpThreadList.Add(th);
        }

        /// <summary>
        /// Hands call-record data to the dump worker for this channel. It reuses a registered
        /// worker when one has this index; otherwise it builds a new one, which this method does
        /// not register.
        /// </summary>
        public void AddCallRecordStruct(int channelIndex, string strSubjectName, List<CDataStructure> listData)
        {
            CThreadDump thDump = SearchDumpThreadList(channelIndex);
            if (thDump == null)
            {
                thDump = new CThreadDump(this, channelIndex);
            }
            thDump.AddCallRecordStruct(strSubjectName, listData);
        }

        /// <summary>
        /// Returns the first registered dump worker with this channel index, whatever its DumpType,
        /// or null. Device, rd, buffer and control dumps are built with index 0, so a lookup for
        /// channel 0 can return one of those.
        /// </summary>
        public CThreadDump SearchDumpThreadList(int iChannelIndex)
        {
            return _dumpThreadList.FirstOrDefault(d => d.ChannelIndex == iChannelIndex);
        }

        /// <summary>
        /// Records only the USB handle and derives the ids from it; the endpoints, buffers and
        /// worker lists wait for Start.
        /// </summary>
        public CDevice(CyUSBDevice cyUsbDevice)
        {
            m_msgProcessor = new clsMessageProcessor(this);
            DeviceInfo.UsbDevice = cyUsbDevice;
            // The decimal text of the USB address. It appears in every log line and is parsed back
            // as decimal when the card init packet is sent.
            DeviceInfo.UsbId = DeviceInfo.UsbDevice.USBAddress.ToString();
            // The decimal text is parsed again as hexadecimal, so address 12 becomes "12" and then
            // 0x12, which is 18. Every decimal digit is also a valid hex digit, so this parse
            // cannot fail.
            DeviceInfo.CardJumper_UInt64 = Convert.ToUInt64(DeviceInfo.UsbId, 16);
            DeviceInfo.CardJumper_Int = 0;
        }


        /// <summary>
        /// StartWrite and StopWrite only toggle DeviceInfo.HasWrite; no thread or buffer is touched
        /// here.
        /// </summary>
        public void StartWrite()
        {
            DeviceInfo.HasWrite = true;
        }

        public void StopWrite()
        {
            DeviceInfo.HasWrite = false;
        }

        /// <summary>
        /// Logs the change and forwards the activation to the control command service, which must
        /// already exist.
        /// </summary>
        public void StartWriteControl()
        {
            CMainControl.AddReportLog("Active Write Control");

            ControlCommandService.SetWriteControlaActivaion(true);
        }

        public void StopWriteControl()
        {
            CMainControl.AddReportLog("Deactive Write Control");
            ControlCommandService.SetWriteControlaActivaion(false);
        }

        /// <summary>
        /// Prepares the buffers and the channel mapping, then launches the workers, and returns
        /// true. It assumes Start has already run, because it sizes buffers that it does not
        /// create.
        /// </summary>
        public bool StartIO(List<ulong> existingJumperList)
        {
            m_bStartIO = true;

            // Only the four data buffers are sized again to 2,048,000; the read and write control
            // buffers keep the state they had after Start.
            DeviceWriteBuffer.Init(2048000);

            Rd1WriteBuffer.Init(2048000);

            Rd2WriteBuffer.Init(2048000);

            Rd3WriteBuffer.Init(2048000);

            // Mode-1 buffer entries feed voice channels. RealMapChannelId names the channel and
            // VoiceChannelType picks the slot: 1 gives a type-1 channel on the left buffer, while
            // 2 and 3 give a type-4 channel and fill the left and the right buffer. For example,
            // buffer 5 (type 2) and buffer 6 (type 3), both mapped to channel 0, leave channel 0
            // as type 4 with left 5 and right 6. Other type values and unknown channels are
            // skipped.
            foreach (BuffChannelModel readBuffChannel in DeviceInfo.ReadBuffChList.Where(d => d.RealMapChannelMode == 1).ToList())
            {
                var v1Channel = DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == readBuffChannel.RealMapChannelId);
                if (v1Channel == null)
                    continue;

                switch (readBuffChannel.VoiceChannelType)
                {
                    case 1:
                        v1Channel.ChannelType = 1;
                        v1Channel.LeftBufferIndex = readBuffChannel.BufferIndex;
                        break;
                    case 2:
                        v1Channel.ChannelType = 4;
                        v1Channel.LeftBufferIndex = readBuffChannel.BufferIndex;
                        break;
                    case 3:
                        v1Channel.ChannelType = 4;
                        v1Channel.RightBufferIndex = readBuffChannel.BufferIndex;
                        break;
                }

            }

            // Mode-2 entries feed data channels. Each data channel ends up with the buffer index
            // of the last mode-2 entry that names it, and entries that name no known data channel
            // are ignored.
            foreach (BuffChannelModel readBuffChannel in DeviceInfo.ReadBuffChList.Where(d => d.RealMapChannelMode == 2).ToList())
            {
                var dataChannel = DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == readBuffChannel.RealMapChannelId);
                if (dataChannel == null)
                    continue;

                dataChannel.BufferIndex = readBuffChannel.BufferIndex;
            }


            IsReady = true;

            // Both workers receive this device. The process worker starts first and the device
            // worker last, and the information channel is resolved between the two.
            _threadDevice = new CThreadDevice(this);
            _threadProcess = new CThreadProcess(this);

            _threadProcess.Start();



            // The first mode-2 entry flagged with Information 1 sets InfChannelIndex; if there is
            // none, the earlier value stays. StartMips, StartDataReady and StartRdTimeDiff later
            // overwrite the same field.
            var infBuffer = DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.RealMapChannelMode == 2 && d.Information == 1);
            if (infBuffer != null)
                DeviceInfo.InfChannelIndex = infBuffer.RealMapChannelId;

            _threadDevice.Start();

            // The write worker's thread starts here and is closed only by Stop, not by StopIO.
            m_writeJob.StartThread();

            // The Inc test helper exists only after this line, so StartIncTest and the three
            // related methods need StartIO to have run.
            _IncProcess = new CIncProcess(this);

            CMainControl.AddReportLog("Start IO");

            return true;
        }

        /// <summary>
        /// Clears both flags, then stops the process, device and Inc workers, all of which StartIO
        /// must have created. The write thread, the control service and the dump and stream workers
        /// keep running; Stop is what ends those.
        /// </summary>
        public bool StopIO()
        {
            m_bStartIO = false;
            IsReady = false;
            _threadProcess.Stop();
            _threadDevice.Stop();
            _IncProcess.Stop();

            CMainControl.AddReportLog("Stop IO");
            return true;
        }

        /// <summary>
        /// Brings the card up: it reads the endpoints, allocates the buffers and worker lists, then
        /// either downloads firmware or starts the control command service. Both paths return true,
        /// and a failed download is only logged; an exception is logged with the card ids and
        /// returns false.
        /// </summary>
        public bool Start(bool forceFirmwareDownload = false)
        {
            try
            {
                // The endpoints are read first because FirmwareNeeded counts them.
                DeviceInfo.EndpointList = GetDeviceEndPoints();

                DeviceWriteBuffer = new CWriteBuffer();
                DeviceWriteBuffer.Init(2048000);

                Rd1WriteBuffer = new CWriteBuffer();
                Rd1WriteBuffer.Init(2048000);

                Rd2WriteBuffer = new CWriteBuffer();
                Rd2WriteBuffer.Init(2048000);

                Rd3WriteBuffer = new CWriteBuffer();
                Rd3WriteBuffer.Init(2048000);

                RdCtrlWriteBuffer = new CWriteBuffer();
                RdCtrlWriteBuffer.Init(3072);

                WrCtrlWriteBuffer = new CWriteBuffer();
                WrCtrlWriteBuffer.Init(3072);

                // Each call replaces both worker lists with empty ones, so running workers must be
                // stopped before Start is called again.
                _dumpThreadList = new List<CThreadDump>();

                _tcpStreamThreadList = new List<CThreadTcpStream>();

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Device Starting");

                // Fewer than seven endpoints means the card needs firmware. A card that lists 3
                // endpoints gives 3 < 7 and triggers the download, and so does an empty list left
                // by a failed scan.
                var isNeeded = FirmwareNeeded();

                if (isNeeded || forceFirmwareDownload)
                {
                    // m_bIOValid stays cleared while the download runs and is set again once the
                    // card init packet has been sent.
                    CMainControl.m_bIOValid = false;

                    if (forceFirmwareDownload)
                    {
                        CMainControl.AddReportLog(DeviceInfo.UsbId + "-It is forced to Firmware Download > in StartService");
                    }

                    if (isNeeded)
                    {
                        CMainControl.AddReportLog($"{DeviceInfo.UsbId}-It is needed to Firmware Download > EndPoint = {DeviceInfo.EndpointList.Count} < 7 ");
                    }

                    // A failed download is logged here but does not change the result that Start
                    // returns.
                    if (!DownloadFirmware())
                        CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Failed to Download Firmware");

                    // The init packet carries the 64-bit jumper and the USB id parsed as decimal,
                    // which is the USB address once more.
                    CMainControl.Mc._deviceController.SendCardInitPacket(DeviceInfo.CardJumper_UInt64, Convert.ToInt32(DeviceInfo.UsbId), 0);
                    CMainControl.m_bIOValid = true;
                    // Returning here skips the control command service. Another Start that finds
                    // enough endpoints is needed before the methods that use that service can
                    // work.
                    return true;
                }

                // Reached only when the endpoint count is already sufficient and no download was
                // forced.
                ControlCommandService = new CControlCommandService(this);
                ControlCommandService.Init();


                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Device Started Successfully");
                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// CardStructJob, ReadBuffStructJob and WriteBuffStructJob pass received packet data to the
        /// control command service; card requests also get this card's own jumper.
        /// </summary>
        public void CardStructJob(List<ulong> existingJumperList, List<CDataStructure> listDataOfRecPacket)
        {
            ControlCommandService.ExtractCardRequestInfo(existingJumperList, DeviceInfo.CardJumper_UInt64, listDataOfRecPacket);
        }

        public void ReadBuffStructJob(List<CDataStructure> listDataOfRecPacket, int iIndex)
        {
            ControlCommandService.ReadBuffRequest(listDataOfRecPacket, iIndex);
        }

        public void WriteBuffStructJob(List<CDataStructure> listDataOfRecPacket, int iIndex)
        {
            ControlCommandService.WriteBuffRequest(listDataOfRecPacket, iIndex);
        }

        /// <summary>
        /// Takes the third field of the device path split on '#'. A path with fewer than three
        /// fields throws IndexOutOfRangeException, which is logged and turned into an empty string.
        /// </summary>
        private string ExtractUsbId()
        {
            try
            {
                var res = DeviceInfo.UsbDevice.Path.Split('#');

                return res[2];
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog(ex.Message);
                return string.Empty;
            }
        }


        /// <summary>
        /// Builds the endpoint list from the USB device. Under the USB address format the low four
        /// bits give the endpoint number and bit 7 the direction, so 0x82 becomes index 2 with type
        /// 1 (IN) and 0x02 becomes index 2 with type 2 (OUT). AddRange runs only after the whole
        /// query has finished, so an exception while building returns an empty list, while one
        /// during the logging loop keeps the list filled.
        /// </summary>
        private List<UsbEndpointModel> GetDeviceEndPoints()
        {
            var ls = new List<UsbEndpointModel>();

            try
            {
                ls.AddRange((from endpoint in DeviceInfo.UsbDevice.EndPoints select new UsbEndpointModel()
                {
                    UsbEndpoint = endpoint
                    ,
                    EndpointIndex = endpoint.Address & 15
                    ,
                    EndpointType = (endpoint.Address >> 7 == 1 ? 1 : 2)
                }).ToList());
                // Logs each pipe's class name, number, direction and maximum packet size in hex.
                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - EndPointList: ");
                for (int i = 0; i < ls.Count; i++)
                {
                    CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Pipe: Type:" + ls[i].UsbEndpoint.GetType().ToString() + "  Endpoint:" + ls[i].EndpointIndex + " " + (ls[i].UsbEndpoint.bIn ? "IN" : "OUT") + " MaxPktSize: " + CGeneral.ConvertToHex(ls[i].UsbEndpoint.MaxPktSize));
                }
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog(ex.Message);
            }
            return ls;
        }

        /// <summary>
        /// Returns true when fewer than seven endpoints were recorded. If reading the count throws,
        /// the exception is logged and no download is requested.
        /// </summary>
        private bool FirmwareNeeded()
        {
            try
            {
                return DeviceInfo.EndpointList.Count < 7;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Logs and returns the count found during Start instead of querying the device again.
        /// </summary>
        public int GetPipeCount()
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - PipeCount: {DeviceInfo.EndpointList.Count}");
            return DeviceInfo.EndpointList.Count;
        }

        /// <summary>
        /// Shuts down this card's workers, locates the firmware file and loads it between four
        /// vendor requests. With no argument it uses dls0.dxs in a dxs folder beside the running
        /// assembly. A failed step logs the reason and returns false; a failure after the temporary
        /// copy was made leaves the copy on disk until the next run overwrites it.
        /// </summary>
        public bool DownloadFirmware(string firmwarePath = null)
        {
            try
            {
                // Stop(true) force-terminates the dump and stream workers and closes the message
                // processor, write job, Inc helper and control service before the device is
                // touched.
                Stop(true);

                CMainControl.AddReportLog("Close IO Thread");
                // The process and device workers and the control service are stopped again here
                // although Stop has already done so, so their Stop must tolerate a second call.
                if (_threadDevice != null)
                {
                    CMainControl.AddReportLog("Close IO Thread(Device)");
                    _threadDevice?.Stop();
                }

                if (_threadProcess != null)
                {
                    CMainControl.AddReportLog("Close IO Thread(Process)");
                    _threadProcess.Stop();
                }
                CMainControl.AddReportLog("Close ReadCtrl Thread");
                if (ControlCommandService != null)
                {
                    ControlCommandService.Stop();
                }

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Started");

                // The folder comes from the location of the executing assembly. A trailing
                // backslash is added when missing, and %20 sequences are turned back into spaces.
                Assembly assemblyInfo = Assembly.GetExecutingAssembly();
                string path = Path.GetDirectoryName(assemblyInfo.Location);
                path += (path.EndsWith("\\") ? "" : "\\");
                path = path?.Replace("%20", " ");
                // A path given by the caller replaces the default file; the code checks only that
                // it exists.
                string text = firmwarePath ?? (path + "\\dxs\\dls0.dxs");

                if (!File.Exists(text))
                {
                    CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Faild. Firmware File Does not Exist: " + text);
                    return false;
                }

                // Target the Cypress FX2...
                CyFX2Device fx2Device = (CyFX2Device)DeviceInfo.UsbDevice;

                // The same vendor request is sent twice with payload 1 before the load and twice
                // with payload 0 after it. A failure at any of the four aborts the download at
                // that point.
                if (!VendorRequest(1))
                {
                    CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Faild at VendorRequest(1)");
                    return false;
                }

                if (!VendorRequest(1))
                {
                    CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Faild at VendorRequest(1)");
                    return false;
                }

                // The firmware is copied to a .hex name in the dxs folder, overwriting any
                // existing file, and LoadExternalRam reads that copy. If the device is not a
                // CyFX2Device, the cast above throws and the outer catch reports a failed
                // download.
                string text2 = path + "\\dxs\\dls0.hex";
                File.Copy(text, text2, true);

                fx2Device.LoadExternalRam(text2);

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Firmware Downloaded");

                if (!VendorRequest(0))
                {
                    CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Faild at VendorRequest(0)");
                    return false;
                }

                if (!VendorRequest(0))
                {
                    CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Faild at VendorRequest(0)");
                    return false;
                }

                // The temporary .hex copy is deleted only after both closing vendor requests have
                // succeeded.
                File.Delete(text2);

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - DownloadFirmware Finished Successfully");



                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Sends a one-byte vendor control transfer with state as its payload. State 0 sends 0 and
        /// state 1 sends 1; any other value leaves the zero-initialised byte, so it also sends 0.
        /// True is returned whenever XferData returns without throwing.
        /// </summary>
        private bool VendorRequest(int state)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} State: {state} - VendorRequest Strated");

                byte[] bufQueue = new byte[1];
                int usedLength = 1;
                switch (state)
                {
                    case 0:
                        bufQueue[0] = 0;
                        break;
                    case 1:
                        bufQueue[0] = 1;
                        break;
                }

                // Target 0 addresses the device and Direction 0 sends from host to device; ReqType
                // 0x40 is the USB vendor request type. ReqCode, Value and Index are the same
                // constants on every call.
                DeviceInfo.UsbDevice.ControlEndPt.Target = 0;
                DeviceInfo.UsbDevice.ControlEndPt.Direction = 0;
                DeviceInfo.UsbDevice.ControlEndPt.ReqType = 0x40;
                DeviceInfo.UsbDevice.ControlEndPt.ReqCode = 0xA0;
                DeviceInfo.UsbDevice.ControlEndPt.Value = 0x7F92;
                DeviceInfo.UsbDevice.ControlEndPt.Index = 0;

                // The buffer and the length are both passed by reference; usedLength starts at 1,
                // so exactly the one byte is offered.
                DeviceInfo.UsbDevice.ControlEndPt.XferData(ref bufQueue, ref usedLength);

                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} State: {state} - VendorRequest Finished Successfully");

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} State: {state} - " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Converts the text to its byte form, wraps it in a message packet from the HW side to the
        /// Telsa side with this card's jumper, and sends it to this card. When m_bStopLog is set,
        /// the packet gets a null logger.
        /// </summary>
        public bool WriteToControlEndpoint(CXmlStructure.SubjectXmlDoc groups, string data)
        {
            var byteRepresentation = data.ToByteRepresentation();

            // The packet constructor takes this flag by reference.
            var isAdmin = true;

            var package = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.HW, CMsgPacket.eTypeProject.Telsa, groups.GroupList, byteRepresentation, DeviceInfo.CardJumper_UInt64, ref isAdmin);

            return CPacketFunction.SendToCard(this, package);
        }

        /// <summary>
        /// ProgramDownloading is raised for the length of the control service call. If that call
        /// throws, the flag is not lowered.
        /// </summary>
        public bool ProgramDownload(string filePathOrIndex, int tms)
        {
            DeviceInfo.ProgramDownloading = true;
            var result = ControlCommandService.ProgramDownload(filePathOrIndex, tms);
            DeviceInfo.ProgramDownloading = false;
            return result;
        }

        /// <summary>
        /// Builds a one-line summary of the card's ids, model and number of voice channels.
        /// </summary>
        public string GetDeviceCardCommandStr()
        {
            return $"Usb Index= {DeviceInfo.UsbId}, long Jumper Id= {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)}, int Jumper Id={DeviceInfo.CardJumper_Int}, Model= {DeviceInfo.CardId}, Voice VoiceChannel= {DeviceInfo.ReadVoiceChannelList.Count}";
        }

        /// <summary>
        /// Accepts only numbers 1 to 3. Each sets the matching HasRead flag and returns Done, also
        /// when the flag was already set; any other number is logged and returns InputIsInvalid.
        /// </summary>
        public CallResult StartRd(int rdNumber)
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {rdNumber} - Start RdNumber: {rdNumber}");
            switch (rdNumber)
            {
                case 1:
                    if (!DeviceInfo.HasRead1)
                        DeviceInfo.HasRead1 = true;

                    break;
                case 2:
                    if (!DeviceInfo.HasRead2)
                        DeviceInfo.HasRead2 = true;

                    break;
                case 3:
                    if (!DeviceInfo.HasRead3)
                        DeviceInfo.HasRead3 = true;
                    break;
                default:
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {rdNumber} - Invalid RdNumber: {rdNumber}");
                    return CallResult.InputIsInvalid;
            }

            return CallResult.Done;
        }

        /// <summary>
        /// Mirror of StartRd: it clears HasRead1 to 3 for numbers 1 to 3 and rejects any other
        /// number with InputIsInvalid.
        /// </summary>
        public CallResult StopRd(int rdNumber)
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {rdNumber} - Stop RdNumber: {rdNumber}");
            switch (rdNumber)
            {
                case 1:
                    if (DeviceInfo.HasRead1)
                        DeviceInfo.HasRead1 = false;

                    break;
                case 2:
                    if (DeviceInfo.HasRead2)
                        DeviceInfo.HasRead2 = false;
                    break;
                case 3:
                    if (DeviceInfo.HasRead3)
                        DeviceInfo.HasRead3 = false;
                    break;
                default:
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {rdNumber} - Invalid RdNumber: {rdNumber}");
                    return CallResult.InputIsInvalid;
            }

            return CallResult.Done;
        }

        /// <summary>
        /// The four Inc methods log the request and forward it to the helper that StartIO creates,
        /// so they need StartIO to have run first.
        /// </summary>
        public void StartIncTest(int iRdNumber, int iBufferIndex)
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {iRdNumber} BufferIndex: {iBufferIndex} - Start Inc Test");
            _IncProcess.StartIncProcess(iRdNumber, iBufferIndex);
        }

        public void StopIncTest(int iRdNumber, int iBufferIndex)
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {iRdNumber} BufferIndex: {iBufferIndex} - Stop Inc Test");
            _IncProcess.StopIncProcess(iRdNumber, iBufferIndex);
        }

        public void ResetInc(int iRdNumber, int iBufferIndex)
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {iRdNumber} BufferIndex: {iBufferIndex} - Reset Inc Test");
            _IncProcess.ResetInc(iRdNumber, iBufferIndex);
        }

        public void GetIncStatus(int iRdNumber, int iBufferIndex)
        {
            CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber: {iRdNumber} BufferIndex: {iBufferIndex} - Get Inc Status");
            _IncProcess.GetIncStatus(iRdNumber, iBufferIndex);
        }

        /// <summary>
        /// Refuses a second read-control dump (DumpType 7) with Duplicate; otherwise it asks a new
        /// worker built with channel 0 to start. This method and the two write-side starts below
        /// have no try block, so their exceptions reach the caller.
        /// </summary>
        public CallResult StartRdCtrlDump()
        {
            CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Start RdCtrl");

            var dupm = _dumpThreadList.Any(d => d.DumpType == 7);

            if (dupm)
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - RdCtrl Is Already Saving");
                return CallResult.Duplicate;
            }

            CThreadDump thDump = new CThreadDump(this, 0);
            if (thDump.StartRdCtrlDump() != CallResult.Done)
                return CallResult.Failed;

            return CallResult.Done;
        }

        /// <summary>
        /// Finds the DumpType 7 worker, removes it from the list and then stops it, returning the
        /// worker's own Stop result; with no worker it returns ThreadIsNotFound. Because removal
        /// comes first, a worker whose Stop fails is no longer tracked.
        /// </summary>
        public CallResult StopRdCtrlDump(bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Stop RDCtrl");
                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 7);
                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - There Is No Saving Thread For RdCtrl");
                    return CallResult.ThreadIsNotFound;
                }

                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Same pattern as the read-control pair, with DumpType 8 for the write-control side.
        /// </summary>
        public CallResult StartWrCtrlDump()
        {
            CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Start WrCtrl");

            var dupm = _dumpThreadList.Any(d => d.DumpType == 8);

            if (dupm)
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - WrCtrl Is Already Saving");
                return CallResult.Duplicate;
            }

            CThreadDump thDump = new CThreadDump(this, 0);
            if (thDump.StartWrCtrlDump() != CallResult.Done)
                return CallResult.Failed;

            return CallResult.Done;
        }

        public CallResult StopWrCtrlDump(bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Stop WrCtrl");

                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 8);
                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - There Is No Saving Thread For WrCtrl");
                    return CallResult.ThreadIsNotFound;
                }

                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Same pattern again, with DumpType 9 for the write data side.
        /// </summary>
        public CallResult StartWrDump()
        {
            CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Start Wr");

            var dupm = _dumpThreadList.Any(d => d.DumpType == 9);

            if (dupm)
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Wr Is Already Saving");
                return CallResult.Duplicate;
            }

            CThreadDump thDump = new CThreadDump(this, 0);
            if (thDump.StartWrDump() != CallResult.Done)
                return CallResult.Failed;

            return CallResult.Done;
        }

        public CallResult StopWrDump(bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Stop Wr");
                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 9);
                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - There Is No Saving Thread For Wr");
                    return CallResult.ThreadIsNotFound;
                }

                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Device dumps use DumpType 1. IsRecording is set only after the worker reports Done, so a
        /// failed start leaves the flag unchanged.
        /// </summary>
        public CallResult StartDeviceDump()
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Start Device");

                var dupm = _dumpThreadList.Any(d => d.DumpType == 1);

                if (dupm)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Device Dump Is Already Saving");
                    return CallResult.Duplicate;
                }

                CThreadDump thDump = new CThreadDump(this, 0);
                if (thDump.StartDeviceDump() != CallResult.Done)
                    return CallResult.Failed;

                IsRecording = true;

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Clears IsRecording through the worker's Device reference, then unregisters and stops the
        /// worker. If no worker is found, the flag stays as it was.
        /// </summary>
        public CallResult StopDeviceDump(bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Stop Device");

                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 1);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - There Is No Saving Thread For This Device");
                    return CallResult.ThreadIsNotFound;
                }

                th.Device.IsRecording = false;
                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// The switch checks the path number and also raises that path's recording flag. Then a
        /// second dump of the same path (DumpType 2 with that RdNumber) is refused with Duplicate
        /// before a new worker starts.
        /// </summary>
        public CallResult StartRdDump(int rdNumber)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - Start RdNumber");

                switch (rdNumber)
                {
                    case 1:
                        IsRd1Recording = true;
                        break;
                    case 2:
                        IsRd2Recording = true;
                        break;
                    case 3:
                        IsRd3Recording = true;
                        break;
                    default:
                        CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - Invalid RdNumber: {rdNumber}");
                        return CallResult.InputIsInvalid;
                }

                var dupm = _dumpThreadList.Any(d => d.DumpType == 2 && d.RdNumber == rdNumber);

                if (dupm)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - Rd{rdNumber} Is Already Saving");
                    return CallResult.Duplicate;
                }

                CThreadDump thDump = new CThreadDump(this, 0);
                if (thDump.StartRdDump(rdNumber) != CallResult.Done)
                    return CallResult.Failed;

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Clears the path's recording flag first, then looks for the DumpType 2 worker of that
        /// path. Numbers outside 1 to 3 return InputIsInvalid before any lookup.
        /// </summary>
        public CallResult StopRdDump(int rdNumber, bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - Stop RdNumber");

                switch (rdNumber)
                {
                    case 1:
                        IsRd1Recording = false;
                        break;
                    case 2:
                        IsRd2Recording = false;
                        break;
                    case 3:
                        IsRd3Recording = false;
                        break;
                    default:
                        CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - Invalid RdNumber: {rdNumber}");
                        return CallResult.InputIsInvalid;
                }

                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 2 && d.RdNumber == rdNumber);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - There Is No Saving Thread For Rd{rdNumber}");
                    return CallResult.ThreadIsNotFound;
                }

                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} RdNumber{rdNumber} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// The buffer must be listed in ReadBuffChList. The worker receives the buffer index and
        /// the GetRdNumber result for it, and the buffer's IsRecording is set only after the worker
        /// starts.
        /// </summary>
        public CallResult StartBufferDump(int bufferIndex)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - Start Buffer");


                var rdNumber = bufferIndex.GetRdNumber();

                var bChannel = DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.BufferIndex == bufferIndex);
                if (bChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - Invalid BufferIndex: {bufferIndex}");
                    return CallResult.InputIsInvalid;
                }

                var dupm = _dumpThreadList.Any(d => d.DumpType == 3 && d.BufferIndex == bufferIndex);

                if (dupm)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - BufferIndex: {bufferIndex} Is Already Saving");
                    return CallResult.Duplicate;
                }

                CThreadDump thDump = new CThreadDump(this, 0);
                if (thDump.StartBufferDump(rdNumber, bufferIndex) != CallResult.Done)
                    return CallResult.Failed;

                bChannel.IsRecording = true;

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// The buffer is checked before the worker, so an unknown buffer index returns
        /// InputIsInvalid even when a worker exists for that index.
        /// </summary>
        public CallResult StopBufferDump(int bufferIndex, bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - Stop Buffer");

                var bChannel = DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.BufferIndex == bufferIndex);
                if (bChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - Invalid BufferIndex: {bufferIndex}");
                    return CallResult.InputIsInvalid;
                }

                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 3 && d.BufferIndex == bufferIndex);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - There Is No Saving Thread For BufferIndex: {bufferIndex}");
                    return CallResult.ThreadIsNotFound;
                }

                bChannel.IsRecording = false;
                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Reuses any registered worker with a matching ChannelIndex, whatever its type, or builds
        /// a new one, before it checks that the voice channel exists. A second voice recording
        /// (DumpType 4) on the channel returns Duplicate. The GUID file name goes straight to the
        /// worker, and IsRecording is set only after a Done result.
        /// </summary>
        public CallResult StartChannelRecording(int channelIndex, string strGuidFileName)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Start Channel Recording");

                // SearchDumpThreadList ignores DumpType, so a data-channel worker or an index-0
                // worker can be picked up here and asked to start a voice dump.
                CThreadDump thDump = SearchDumpThreadList(channelIndex);
                if (thDump == null)
                    thDump = new CThreadDump(this, channelIndex);


                var voiceChannel = DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (voiceChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid ChannelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }

                var dupm = _dumpThreadList.Any(d => d.DumpType == 4 && d.ChannelIndex == channelIndex);

                if (dupm)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - ChannelIndex: {channelIndex} Is Already Saving");
                    return CallResult.Duplicate;
                }

                if (thDump.StartVoiceChannelDump(channelIndex, strGuidFileName) != CallResult.Done)
                    return CallResult.Failed;

                voiceChannel.IsRecording = true;

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// IsRecording is cleared before the worker is stopped, so the flag is off whatever the
        /// worker's Stop returns.
        /// </summary>
        public CallResult StopChannelRecording(int channelIndex, bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Stop Channel Recording");

                var voiceChannel = DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (voiceChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid ChannelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }

                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 4 && d.ChannelIndex == channelIndex);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - There Is No Saving Thread For ChannelIndex: {channelIndex}");
                    return CallResult.ThreadIsNotFound;
                }

                voiceChannel.IsRecording = false;

                _dumpThreadList.Remove(th);

                CMainControl.AddReportLog("StopChannelRecording Ph1: ");

                return th.Stop(bForceTerminate);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Same lookup and bookkeeping as StopChannelRecording, but it ends the worker with Refuse
        /// instead of Stop and has no force option.
        /// </summary>
        public CallResult RefuseChannelRecording(int channelIndex)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Refuse Channel Recording");

                var voiceChannel = DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (voiceChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid ChannelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }




                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 4 && d.ChannelIndex == channelIndex);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - There Is No Saving Thread For ChannelIndex: {channelIndex}");
                    return CallResult.ThreadIsNotFound;
                }

                voiceChannel.IsRecording = false;
                _dumpThreadList.Remove(th);

                return th.Refuse();
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Always builds a fresh worker, before it checks the data channel, rather than reusing
        /// one. A second DumpType 5 recording on the same channel returns Duplicate.
        /// </summary>
        public CallResult StartDataChannelRecording(int channelIndex)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Start DataChannel Recording");

                CThreadDump thDump = new CThreadDump(this, channelIndex);


                var dataChannel = DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (dataChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid ChannelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }

                var dupm = _dumpThreadList.Any(d => d.DumpType == 5 && d.ChannelIndex == channelIndex);

                if (dupm)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - ChannelIndex: {channelIndex} Is Already Saving");
                    return CallResult.Duplicate;
                }


                if (thDump.StartDataChannelDump(channelIndex) != CallResult.Done)
                    return CallResult.Failed;

                dataChannel.IsRecording = true;

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Mirrors StopChannelRecording for data channels, using DumpType 5.
        /// </summary>
        public CallResult StopDataChannelRecording(int channelIndex, bool bForceTerminate = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Stop DataChannel Recording");

                var dataChannel = DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (dataChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid ChannelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }

                var th = _dumpThreadList.FirstOrDefault(d => d.DumpType == 5 && d.ChannelIndex == channelIndex);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - There Is No Saving Thread For ChannelIndex: {channelIndex}");
                    return CallResult.ThreadIsNotFound;
                }

                dataChannel.IsRecording = false;
                _dumpThreadList.Remove(th);

                return th.Stop(bForceTerminate);
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Streams one rd path over TCP on a port. The flag is raised first, then two checks run:
        /// the same path already on the same port returns Duplicate, and a port held by any other
        /// stream returns Failed. A duplicate also occupies the port, so the first check only
        /// decides which code the caller gets.
        /// </summary>
        public CallResult StartTcpRd(int rdNumber, int iPortNumnber, bool sendByte = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} Port: {iPortNumnber} - Start Tcp Rd");

                switch (rdNumber)
                {
                    case 1:
                        IsRd1TcpStreaming = true;
                        break;
                    case 2:
                        IsRd2TcpStreaming = true;
                        break;
                    case 3:
                        IsRd3TcpStreaming = true;
                        break;
                    default:
                        CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - Invalid RdNumber: {rdNumber}");
                        return CallResult.InputIsInvalid;
                }


                var tcpThread = _tcpStreamThreadList.Any(d => d.StreamType == 2 && d.RdNumber == rdNumber && d.PortNumber == iPortNumnber);
                if (tcpThread)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - Rd{rdNumber} Is Already Streaming On Port: {iPortNumnber}");
                    return CallResult.Duplicate;
                }

                if (!PortIsFree(iPortNumnber))
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - Port: {iPortNumnber} Is In Use By Another Streaming");
                    return CallResult.Failed;
                }

                CThreadTcpStream thStream = new CThreadTcpStream(this, iPortNumnber, sendByte);
                if (thStream.StartRdStream(rdNumber) != CallResult.Done)
                    return CallResult.Failed;

                // Registering only after a Done result keeps failed starts out of both the
                // duplicate check and PortIsFree.
                _tcpStreamThreadList.Add(thStream);

                return CallResult.Done;
            }

            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Clears the flag, finds the stream by type 2, path and port, unregisters it and returns
        /// its Stop result.
        /// </summary>
        public CallResult StopTcpRd(int rdNumber, int iPortNumber)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} Port: {iPortNumber} - Stop Tcp Rd");

                switch (rdNumber)
                {
                    case 1:
                        IsRd1TcpStreaming = false;
                        break;
                    case 2:
                        IsRd2TcpStreaming = false;
                        break;
                    case 3:
                        IsRd3TcpStreaming = false;
                        break;
                    default:
                        CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - Invalid RdNumber: {rdNumber}");
                        return CallResult.InputIsInvalid;
                }


                var th = _tcpStreamThreadList.FirstOrDefault(d => d.StreamType == 2 && d.RdNumber == rdNumber && d.PortNumber == iPortNumber);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - There Is No Streaming Thread For Rd{rdNumber} On Port: {iPortNumber}");
                    return CallResult.ThreadIsNotFound;
                }

                _tcpStreamThreadList.Remove(th);

                return th.Stop();
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Buffer streams (type 3) are matched on the GetRdNumber result, the buffer index and the
        /// port, and the buffer must be listed in ReadBuffChList. The worker is registered only
        /// after StartBufferStream returns Done.
        /// </summary>
        public CallResult StartTcpBuffer(int bufferIndex, int iPortNumber, bool sendByte = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} Port: {iPortNumber} - Start Tcp Buffer");

                var rdNumber = bufferIndex.GetRdNumber();


                var bChannel = DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.BufferIndex == bufferIndex);
                if (bChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} BufferIndex: {bufferIndex} - Invalid BufferIndex: {bufferIndex}");
                    return CallResult.InputIsInvalid;
                }


                var tcpThread = _tcpStreamThreadList.Any(d => d.StreamType == 3 && d.RdNumber == rdNumber && d.BufferIndex == bufferIndex && d.PortNumber == iPortNumber);
                if (tcpThread)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} BufferIndex: {bufferIndex} - BufferIndex: {bufferIndex} Is Already Streaming On Port: {iPortNumber}");
                    return CallResult.Duplicate;
                }

                if (!PortIsFree(iPortNumber))
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} BufferIndex: {bufferIndex} - Port: {iPortNumber} Is In Use By Another Streaming");
                    return CallResult.Failed;
                }

                CThreadTcpStream thStream = new CThreadTcpStream(this, iPortNumber, sendByte);
                if (thStream.StartBufferStream(rdNumber, bufferIndex) != CallResult.Done)
                    return CallResult.Failed;

                _tcpStreamThreadList.Add(thStream);

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Needs the same buffer index and port that were used to start. The buffer must still be
        /// listed; otherwise InputIsInvalid comes back even for a running stream.
        /// </summary>
        public CallResult StopTcpBuffer(int bufferIndex, int iPortNumber)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} Port: {iPortNumber} - Stop Tcp Buffer");

                var rdNumber = bufferIndex.GetRdNumber();


                var bChannel = DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.BufferIndex == bufferIndex);
                if (bChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} BufferIndex: {bufferIndex} - Invalid BufferIndex: {bufferIndex}");
                    return CallResult.InputIsInvalid;
                }

                var th = _tcpStreamThreadList.FirstOrDefault(d => d.StreamType == 3 && d.RdNumber == rdNumber && d.BufferIndex == bufferIndex && d.PortNumber == iPortNumber);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} Rd{rdNumber} BufferIndex: {bufferIndex} - There Is No Streaming Thread For BufferIndex: {bufferIndex} On Port: {iPortNumber}");
                    return CallResult.ThreadIsNotFound;
                }

                _tcpStreamThreadList.Remove(th);

                return th.Stop();
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} BufferIndex: {bufferIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Voice streams (type 4) are matched on channel and port. The channel must exist in
        /// ReadVoiceChannelList, and the worker receives only the channel index.
        /// </summary>
        public CallResult StartTcpVoiceChannel(int channelIndex, int iPortNumber, bool sendByte = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} Port: {iPortNumber} - Start Tcp VoiceChannel");


                var voiceChannel = DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (voiceChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid CahnnelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }


                var tcpThread = _tcpStreamThreadList.Any(d => d.StreamType == 4 && d.ChannelIndex == channelIndex && d.PortNumber == iPortNumber);
                if (tcpThread)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - ChannelIndex: {channelIndex} Is Already Streaming On Port: {iPortNumber}");
                    return CallResult.Duplicate;
                }

                if (!PortIsFree(iPortNumber))
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Port: {iPortNumber} Is In Use By Another Streaming");
                    return CallResult.Failed;
                }

                // Takes the GetRdNumber result of the left buffer, or of the right buffer for
                // type-4 channels, which StartIO builds from VoiceChannelType 2 and 3 entries.
                var rdNumber = voiceChannel.LeftBufferIndex.GetRdNumber();

                if (voiceChannel.ChannelType == 4)
                    rdNumber = voiceChannel.RightBufferIndex.GetRdNumber();


                CThreadTcpStream thStream = new CThreadTcpStream(this, iPortNumber, sendByte);
                if (thStream.StartVoiceChannelStream(channelIndex) != CallResult.Done)
                    return CallResult.Failed;

                _tcpStreamThreadList.Add(thStream);

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        public CallResult StopTcpVoiceChannel(int channelIndex, int iPortNumber)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} Port: {iPortNumber} - Stop Tcp VoiceChannel");

                var voiceChannel = DeviceInfo.ReadVoiceChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (voiceChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid CahnnelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }


                var th = _tcpStreamThreadList.FirstOrDefault(d => d.StreamType == 4 && d.ChannelIndex == channelIndex && d.PortNumber == iPortNumber);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - There Is No Streaming Thread For ChannelIndex: {channelIndex} On Port: {iPortNumber}");
                    return CallResult.ThreadIsNotFound;
                }

                _tcpStreamThreadList.Remove(th);

                return th.Stop();
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Data-channel streams (type 5) follow the voice pattern, keyed on data channel index and
        /// port.
        /// </summary>
        public CallResult StartTcpDataChannel(int channelIndex, int iPortNumber, bool sendByte = false)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} DataChannelIndex: {channelIndex} Port: {iPortNumber} - Start Tcp DataChannel");


                var dataChannel = DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (dataChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid CahnnelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }

                var tcpThread = _tcpStreamThreadList.Any(d => d.StreamType == 5 && d.ChannelIndex == channelIndex && d.PortNumber == iPortNumber);
                if (tcpThread)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - ChannelIndex: {channelIndex} Is Already Streaming On Port: {iPortNumber}");
                    return CallResult.Duplicate;
                }

                if (!PortIsFree(iPortNumber))
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Port: {iPortNumber} Is In Use By Another Streaming");
                    return CallResult.Failed;
                }

                var rdNumber = dataChannel.BufferIndex.GetRdNumber();


                CThreadTcpStream thStream = new CThreadTcpStream(this, iPortNumber, sendByte);
                if (thStream.StartDataChannelStream(channelIndex) != CallResult.Done)
                    return CallResult.Failed;

                _tcpStreamThreadList.Add(thStream);

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Unregisters the type-5 stream for this channel and port before stopping it, after
        /// checking that the data channel is still listed.
        /// </summary>
        public CallResult StopTcpDataChannel(int channelIndex, int iPortNumber)
        {
            try
            {
                CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} DataChannelIndex: {channelIndex} Port: {iPortNumber} - Stop Tcp DataChannel");

                var dataChannel = DeviceInfo.ReadDataChannelList.FirstOrDefault(d => d.ChannelIndex == channelIndex);
                if (dataChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - Invalid CahnnelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }


                var th = _tcpStreamThreadList.FirstOrDefault(d => d.StreamType == 5 && d.ChannelIndex == channelIndex && d.PortNumber == iPortNumber);

                if (th == null)
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - There Is No Streaming Thread For ChannelIndex: {channelIndex} On Port: {iPortNumber}");
                    return CallResult.ThreadIsNotFound;
                }

                _tcpStreamThreadList.Remove(th);

                return th.Stop();
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} ChannelIndex: {channelIndex} - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Returns Done without querying the device.
        /// </summary>
        public CallResult GetUsbSpeed()
        {
            try
            {
                return CallResult.Done;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Raises SendMipsBytes and points InfChannelIndex at the given channel. The index is not
        /// checked against any list, and it replaces the value set by StartIO or by the other
        /// information start methods.
        /// </summary>
        public CallResult StartMips(int channelIndex)
        {
            try
            {
                DeviceInfo.SendMipsBytes = true;

                DeviceInfo.InfChannelIndex = channelIndex;


                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Send Mips Data Started");

                return CallResult.Done;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Only lowers the flag; InfChannelIndex keeps its last value.
        /// </summary>
        public CallResult StopMips()
        {
            try
            {
                DeviceInfo.SendMipsBytes = false;

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Send Mips Data Stopped");

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Same shape as StartMips, driving SendDataReadyBytes and moving InfChannelIndex.
        /// </summary>
        public CallResult StartDataReady(int channelIndex)
        {
            try
            {
                DeviceInfo.SendDataReadyBytes = true;

                DeviceInfo.InfChannelIndex = channelIndex;

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Send Data Ready Started");

                return CallResult.Done;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        public CallResult StopDataReady()
        {
            try
            {
                DeviceInfo.SendDataReadyBytes = false;

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Send Data Ready Stopped");

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Same shape again, for SendRdTimeDiff; its log lines speak of USB speed.
        /// </summary>
        public CallResult StartRdTimeDiff(int channelIndex)
        {
            try
            {
                DeviceInfo.SendRdTimeDiff = true;

                DeviceInfo.InfChannelIndex = channelIndex;


                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Send USB Speed Started");

                return CallResult.Done;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        public CallResult StopRdTimeDiff()
        {
            try
            {
                DeviceInfo.SendRdTimeDiff = false;

                CMainControl.AddReportLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - Send USB Speed Stopped");

                return CallResult.Done;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// Logs the sync status entries of the information buffer mapped to the channel, that is,
        /// the entry with Information 1 and a matching RealMapChannelId. An unknown channel returns
        /// InputIsInvalid, and an empty list only writes a note and returns Done.
        /// </summary>
        public CallResult SyncStatus(int channelIndex)
        {
            try
            {
                var buffChannel = DeviceInfo.ReadBuffChList.FirstOrDefault(d => d.RealMapChannelId == channelIndex && d.Information == 1);
                if (buffChannel == null)
                {
                    CMainControl.AddErrorLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Invalid ChannelIndex: {channelIndex}");
                    return CallResult.InputIsInvalid;
                }

                if (!buffChannel.SyncStatusList.Any())
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - Sync Status List Is Empty. ChannelIndex: {channelIndex}");
                    return CallResult.Done;
                }

                // Loops over a copy of the list, so the loop is not affected by entries added or
                // removed after the copy is taken.
                foreach (var sync in buffChannel.SyncStatusList.ToList())
                {
                    CMainControl.AddReportLog($"CardJumper: {CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64)} UsbId: {DeviceInfo.UsbId} - ChannelIndex: {channelIndex}, {sync}");
                }

                return CallResult.Done;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex(DeviceInfo.CardJumper_UInt64) + " UsbId: " + DeviceInfo.UsbId + " - " + ex.Message);
                return CallResult.Failed;
            }
        }

        /// <summary>
        /// True when no registered stream uses the port, including when the list is empty. The int
        /// ports from callers widen to long for the comparison.
        /// </summary>
        private bool PortIsFree(long portNumber)
        {
            return _tcpStreamThreadList.All(d => d.PortNumber != portNumber);
        }

        /// <summary>
        /// Tears down in a fixed order: message processor and write job, Inc helper, control
        /// service, each voice channel, each dump worker, each stream worker, then the process and
        /// device workers. Both worker lists are looped over copies so that entries can be removed
        /// inside the loop. Everything runs in one try block, so an exception ends the remaining
        /// steps and is only logged.
        /// </summary>
        public void Stop(bool bForceTerminate)
        {
            try
            {
                m_msgProcessor.Close();
                m_writeJob.CloseThread();

                if (_IncProcess != null)
                {
                    _IncProcess.Stop();
                }

                if (ControlCommandService != null)
                {
                    ControlCommandService.Stop();
                }

                // Each voice channel's Done is called whether or not it was recording.
                foreach (var voiceChannel in DeviceInfo.ReadVoiceChannelList)
                {
                    voiceChannel.Done();
                }

                // bForceTerminate is passed to each dump worker; stream workers are stopped
                // without such an option.
                foreach (var th in _dumpThreadList.ToList())
                {
                    th.Stop(bForceTerminate);
                    _dumpThreadList.Remove(th);
                }

                foreach (var th in _tcpStreamThreadList.ToList())
                {
                    th.Stop();
                    _tcpStreamThreadList.Remove(th);
                }

                // The process and device workers go last and are null-checked because StartIO may
                // never have run.
                _threadProcess?.Stop();
                _threadDevice?.Stop();


            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("Stop - class CDevice Stop Func." + ex.Message);
            }
        }

        /// <summary>
        /// Resets each endpoint that Start recorded, in list order.
        /// </summary>
        public void ResetAllEndPoint()
        {
            foreach (var endpoint in DeviceInfo.EndpointList)
            {
                endpoint.UsbEndpoint.Reset();
            }
        }

        /// <summary>
        /// Sets all six counters in one call and sends no report. A value of 250 or more triggers
        /// the reset and firmware reload on the next AddError for that pipe; for example 300 skips
        /// the increment and goes straight to the reset.
        /// </summary>
        public void InitErrorValues(int iRd1, int iRd2, int iRd3, int iWr, int iRdCtrl, int iWrCtrl)
        {
            m_iErr_Rd1 = iRd1;
            m_iErr_Rd2 = iRd2;
            m_iErr_Rd3 = iRd3;
            m_iErr_Wr = iWr;
            m_iErr_RdCtrl = iRdCtrl;
            m_iErr_WrCtrl = iWrCtrl;

        }

        /// <summary>
        /// Reports all six counters to clients in one packet. Each entry carries "ok" when its
        /// counter is zero and an empty status otherwise, so any single error shows the state of
        /// every pipe.
        /// </summary>
        private void CreateErrorPacketAndSend()
        {
            var dtList = new List<CDataStructure>
            {
                //don't change order in list
                new CDataStructure("RdCtrlPIPE_In1EP",m_iErr_RdCtrl .ToString(), m_iErr_RdCtrl == 0 ? "ok" : "", null),
                new CDataStructure("Rd1PIPE_In2EP",m_iErr_Rd1 .ToString(), m_iErr_Rd1 == 0 ? "ok" : "", null)
                , new CDataStructure("Rd2PIPE_In4EP",m_iErr_Rd2 .ToString(), m_iErr_Rd2 == 0 ? "ok" : "", null)
                , new CDataStructure("Rd3PIPE_In6EP",m_iErr_Rd3 .ToString(), m_iErr_Rd3 == 0 ? "ok" : "", null)
                , new CDataStructure("WrCtrlPIPE_Out1EP ",m_iErr_WrCtrl .ToString(), m_iErr_WrCtrl == 0 ? "ok" : "", null)
                , new CDataStructure("WrPIP_Out2EP",m_iErr_Wr .ToString(), m_iErr_Wr == 0 ? "ok" : "", null)
            };

            // The packet goes from HW to HW under the recorder group code with message code 80,
            // tagged with this card's jumper; SendToClient gets a null first argument.
            var respPck = new CMsgPacket(
             CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.HW,
                     CMsgPacket.eTypeProject.HW, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_TelsaRecorder, 80, DeviceInfo.CardJumper_UInt64, -1, false, dtList);

            CPacketFunction.SendToClient(null, respPck);
        }

        /// <summary>
        /// Counts one error on a pipe and reports it; at 250 the counter is reset and the firmware
        /// reloaded. From 249, the increment gives 250 and a report is sent; then the second test
        /// resets the counter to 0, sends a second report, downloads firmware, sends the card init
        /// packet again and files a SQL log entry.
        /// </summary>
        public void AddError(ref int iErr)
        {
            // Below 255 the counter goes up by one and the new value is reported at once.
            if (iErr < 255)
            {
                iErr++;
                CreateErrorPacketAndSend();
            }
            // The counter is reset before this report, so the second packet shows this pipe as 0
            // and "ok".
            if (iErr >= 250)
            {
                iErr = 0;
                CreateErrorPacketAndSend();
                // DownloadFirmware calls Stop(true) first, so every worker of this card is torn
                // down inside the error path. Its result does not affect the steps that follow.
                DownloadFirmware();
                CMainControl.Mc._deviceController.SendCardInitPacket(DeviceInfo.CardJumper_UInt64, Convert.ToInt32(DeviceInfo.UsbId), 0);
                // Add Sql log for Failure Startup E1 Request
                var dt = new List<CDataStructure>
                {
                    new CDataStructure("FileNameNumber","0","Boot64Firmware", null)
                };
                // The SQL log packet uses message code 21 and holds a single FileNameNumber entry
                // of 0.
                var pckToSql = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral, CMsgPacket.eTypeProject.HW, CMsgPacket.eTypeProject.HW, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_TelsaRecorder, 21, DeviceInfo.CardJumper_UInt64, -1, false, dt);
                CMainControl.AddSqlLog(CSqlLog.EMainObject.HW, CSqlLog.EMainObject.HW, pckToSql);
            }
        }

        /// <summary>
        /// The six AddErr wrappers each pass one pipe's counter by reference, so AddError updates
        /// that field directly.
        /// </summary>
        public void AddErrRd1()
        {
            AddError(ref m_iErr_Rd1);
        }

        public void AddErrRd2()
        {
            AddError(ref m_iErr_Rd2);
        }

        public void AddErrRd3()
        {
            AddError(ref m_iErr_Rd3);
        }

        public void AddErrWr()
        {
            AddError(ref m_iErr_Wr);
        }

        public void AddErrRdCtrl()
        {
            AddError(ref m_iErr_RdCtrl);
        }

        public void AddErrWrCtrl()
        {
            AddError(ref m_iErr_WrCtrl);
        }
    }
}
