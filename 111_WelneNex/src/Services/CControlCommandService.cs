/*
 * Runs the control channel of one USB card held in a CDevice. A background thread started by Init
 * reads 64-byte packets from the control IN endpoint (type 1, index 1), records them and passes
 * them to the device's message processor. Outgoing packets are queued by WriteToCard and written
 * to the bulk OUT endpoint (type 2, index 1) when WriteControlJob runs, at most seven per call.
 * The service also parses a card's request info into channel lists, records buffer channel
 * mappings, sends program files as chunked packets, and does E1 register reads and writes.
 * E1ReadRequest shares the IN endpoint with the thread by pausing it through
 * m_bRdCtrlIsValidToReadForThread.
 */
using Generals;
using Generals.Models;
using LanriLio;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using WelneNex.Models;

namespace WelneNex.Services
{
    public class CControlCommandService
    {
        /// <summary>
        /// The card this service serves; every method reads or updates its DeviceInfo, endpoint
        /// list, ring buffers or error counters.
        /// </summary>
        readonly CDevice _device;
        Thread m_thReadControl;

        List<clsCardJumper> m_listCardJumper = new List<clsCardJumper>();

        /// <summary>
        /// Only clears the loop flag and does not wait; the read thread exits after its current
        /// XferData call returns and the while condition is tested again.
        /// </summary>
        public void Stop()
        {
            m_bThreadContinue = false;
        }

        public void Init()
        {
            // Init blocks its caller for 1.5 seconds before the read thread exists, so no packets
            // are read during that time.
            Thread.Sleep(1500);

            // A background thread: a card still starting when the service stops is never stopped,
            // and its read loop must not keep the process alive.
            m_thReadControl = new Thread(ThreadReadControlJob) { IsBackground = true };
            m_thReadControl.Start();
        }

        /// <summary>
        /// Thread-safe FIFO so WriteToCard callers and WriteControlJob may run on different
        /// threads.
        /// </summary>
        ConcurrentQueue<CMsgPacket> m_listPacketForWrite = new ConcurrentQueue<CMsgPacket>();
        /// <summary>
        /// Stored by SetWriteControlaActivaion and returned by HasWriteControl; the read and write
        /// paths in this class do not consult it.
        /// </summary>
        bool m_bWriteControlActivation = false;
        public void SetWriteControlaActivaion(bool bStatus)
        {
            m_bWriteControlActivation = bStatus;
        }

        public bool HasWriteControl()
        {
            return m_bWriteControlActivation;
        }

        /// <summary>
        /// Loop condition of the read thread; Stop sets it to false.
        /// </summary>
        bool m_bThreadContinue = true;
        /// <summary>
        /// When false, the read thread sleeps in 1 ms steps instead of reading, leaving the IN
        /// endpoint to E1ReadRequest.
        /// </summary>
        bool m_bRdCtrlIsValidToReadForThread = true;
        void ThreadReadControlJob()
        {
            CMainControl.AddReportLog("ReadCtrl Thread is starting", 1);

            // Single throws unless exactly one endpoint has type 1 and index 1, and this lookup
            // sits outside the loop's try block, so that exception is not caught by the handler
            // below.
            var rdCtrlEndpoint = _device.DeviceInfo.EndpointList.Single(d => d.EndpointType == 1 && d.EndpointIndex == 1);

            // Passed by ref to XferData, which replaces it with the byte count actually
            // transferred; it stays 64 after a full read and is set back to 64 after a short one.
            var buffSize = 64;
            while (m_bThreadContinue)
            {
                try
                {
                    if (m_bRdCtrlIsValidToReadForThread)
                    {
                        // A new array each pass, so the array already pushed and handed to the
                        // processor is not reused by the next read.
                        var buff = new byte[64];

                        rdCtrlEndpoint.UsbEndpoint.XferData(ref buff, ref buffSize);

                        // Any transfer other than exactly 64 bytes is counted, logged and skipped;
                        // the packet is neither recorded nor processed.
                        if (buffSize != 64)
                        {
                            _device.AddErrRdCtrl();

                            CMainControl.AddErrorLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - RdCtrl Buffer Size is Invalid. BufferSize: {buffSize}", 1);

                            CMainControl.AddReportLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                                " UsbId: " + _device.DeviceInfo.UsbId +
                                " - Resetting RdCtrl Endpoint", 1);

                            // Without this reset the next XferData would request only the short
                            // length just returned, e.g. 12 bytes instead of 64.
                            buffSize = 64;

                            CMainControl.AddReportLog("Sleep for 1 second beacaus buffer size is less than 64", 1);
                            Thread.Sleep(1000);
                            continue;
                        }

                        if (buff.Length != 0)
                        {
                            // The raw packet is stored in RdCtrlWriteBuffer before the message
                            // processor handles it.
                            _device.RdCtrlWriteBuffer.Push(buff, buff.Count());
                            _device.m_msgProcessor.ProcessMessage_WithDD(buff);
                        }
                    }
                    else
                    {
                        // Keeps the paused loop from spinning while E1ReadRequest owns the
                        // endpoint.
                        Thread.Sleep(1);
                    }

                }
                catch (Exception ex)
                {
                    // The exception is logged and the loop continues with no delay, so a failure
                    // that repeats is logged on every pass.
                    CMainControl.AddExceptionLog("ThreadReadControlJob - " + ex.Message, 1);
                }
            }

            CMainControl.AddReportLog("Exit from ReadControl Thread", 1);
        }

        /// <summary>
        /// Sends at most seven queued packets per call, so further calls are needed to drain a
        /// longer queue. Each packet's bytes are copied into a zeroed 64-byte buffer, so shorter
        /// packets are padded with zeros and m_BinaryPacket must not exceed 64 bytes.
        /// </summary>
        public void WriteControlJob()
        {
            int iCount = 0;
            while (m_listPacketForWrite.Count > 0 && iCount < 7)
            {
                var buffMessage = new byte[64];
                int iMessageBuffSize = 64;

                CMsgPacket msg = new CMsgPacket();
                m_listPacketForWrite.TryDequeue(out msg);


                for (int i = 0; i < msg.m_BinaryPacket.Length; i++)
                {
                    buffMessage[i] = msg.m_BinaryPacket[i];
                }

                // The write's result is not checked here; a short write is counted by
                // WriteBuffToControlEndpoint, and the log line below is written either way.
                WriteBuffToControlEndpoint(buffMessage, ref iMessageBuffSize);

                CMainControl.AddReportLog("Service2Card - L1Msg : Card : " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) + " - " + buffMessage.ToStringRepresentation(), 1);


                iCount++;
            }
        }

        /// <summary>
        /// Only stores the device; Init must be called afterwards to start reading the control
        /// endpoint.
        /// </summary>
        public CControlCommandService(CDevice device)
        {
            _device = device;
        }

        /// <summary>
        /// Reads values by position from the parsed packet: [0] read voice count, [1] write voice
        /// count, [2] read data count, [3] card jumper, [4] Rd3 channel count. All four channel
        /// lists are then rebuilt. A conversion failure or a list shorter than five entries throws,
        /// which is logged and returns false.
        /// </summary>
        public bool ExtractCardRequestInfo(List<ulong> existingJumperList, ulong iCardJumperSender, List<CDataStructure> listDataOfRecPacket)
        {
            try
            {

                _device.DeviceInfo.CardId = 0;
                _device.DeviceInfo.CardIdName = "";

                _device.DeviceInfo.ReadVoiceChannelCount = Convert.ToInt32(listDataOfRecPacket[0].m_strValue);
                _device.DeviceInfo.WriteVoiceChannelCount = Convert.ToInt32(listDataOfRecPacket[1].m_strValue);
                _device.DeviceInfo.ReadDataChannelCount = Convert.ToInt32(listDataOfRecPacket[2].m_strValue);
                // Forced to zero, so the write data channel list below is always rebuilt empty.
                _device.DeviceInfo.WriteDataChannelCount = 0;


                ulong iJumper = LanriLio.CGeneral.ConvertToUInt64(listDataOfRecPacket[3].m_strValue);

                // A zero jumper is replaced by the UsbId with each '&' removed, parsed as hex; for
                // example "04B4&00F1" becomes 0x04B400F1. A UsbId with other non-hex characters
                // throws and the method returns false.
                if (iJumper == 0)
                {
                    // new way to set cardjumper as usbid
                    iJumper = Convert.ToUInt64(_device.DeviceInfo.UsbId.Replace("&", ""), 16);
                    _device.DeviceInfo.CardJumper_UInt64 = iJumper;
                    _device.DeviceInfo.CardJumper_Int = 0;
                }
                else
                {
                    // iJumper is non-zero here, so FirstOrDefault returns 0 only when no existing
                    // card has this jumper. The value is kept when it is free or belongs to the
                    // sender itself. Otherwise 17592186044416 (2^44) is added, so a jumper 0x12
                    // already used by another card is stored as 0x12 + 2^44.
                    if (existingJumperList.FirstOrDefault(d => d == iJumper) == 0 || iCardJumperSender == iJumper)
                    {
                        _device.DeviceInfo.CardJumper_UInt64 = iJumper;
                    }
                    else
                    {
                        _device.DeviceInfo.CardJumper_UInt64 = iJumper + 17592186044416;
                    }
                }

                _device.DeviceInfo.Rd3ChannelCount = Convert.ToInt32(listDataOfRecPacket[4].m_strValue);
                _device.DeviceInfo.HasWrite = false;

                // An Rd3 count above 32 is only logged; the value stays in DeviceInfo and parsing
                // continues.
                if (_device.DeviceInfo.Rd3ChannelCount > 32)
                {
                    CMainControl.AddErrorLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - Invalid Rd3 Channel Count On Buff[12]", 1);
                }

                // çıkış bilgisi parse ediliyor
                _device.DeviceInfo.ReadVoiceChannelList.Clear();
                // Each list is cleared and then refilled with indexes 0 to count-1; a zero or
                // negative count leaves it empty. Voice channels are bound to the device and
                // initialised, while data channels are only indexed.
                for (int i = 0; i < _device.DeviceInfo.ReadVoiceChannelCount; i++)
                {
                    CVoiceChannel rdVCh = new CVoiceChannel(_device);
                    rdVCh.ChannelIndex = i;

                    rdVCh.Init();

                    _device.DeviceInfo.ReadVoiceChannelList.Add(rdVCh);
                }

                _device.DeviceInfo.ReadDataChannelList.Clear();
                for (int i = 0; i < _device.DeviceInfo.ReadDataChannelCount; i++)
                {
                    CDataChannel rdDCh = new CDataChannel();
                    rdDCh.ChannelIndex = i;

                    _device.DeviceInfo.ReadDataChannelList.Add(rdDCh);
                }


                _device.DeviceInfo.WriteVoiceChannelList.Clear();
                for (int i = 0; i < _device.DeviceInfo.WriteVoiceChannelCount; i++)
                {
                    CVoiceChannel wrVCh = new CVoiceChannel(_device);
                    wrVCh.ChannelIndex = i;

                    wrVCh.Init();

                    _device.DeviceInfo.WriteVoiceChannelList.Add(wrVCh);
                }

                _device.DeviceInfo.WriteDataChannelList.Clear();
                for (int i = 0; i < _device.DeviceInfo.WriteDataChannelCount; i++)
                {
                    CDataChannel WrDCh = new CDataChannel();
                    WrDCh.ChannelIndex = i;

                    _device.DeviceInfo.WriteDataChannelList.Add(WrDCh);
                }


                CMainControl.AddReportLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - ExtractCardRequestInfo Finished Successfully", 1);

                return true;
            }
            catch (Exception ex)
            {
                // Lists cleared before the failure may be left partly rebuilt, since nothing is
                // restored here.
                CMainControl.AddExceptionLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - " + ex.Message, 1);

                return false;
            }
        }


        /// <summary>
        /// Classifies entry [1] by its value name, ignoring case. A name containing "voice" gives
        /// mode 1, with entry [1]'s value as the voice channel type. A name starting with "data"
        /// gives mode 2, with info 1 for "data_message", 2 for "data_msp" and 3 for any other data
        /// name. Any other name leaves all three at 0. For example, "Data_MSP_1" gives mode 2 and
        /// info 2.
        /// </summary>
        public bool ReadBuffRequest(List<CDataStructure> listDataOfRecPacket, int iIndex)
        {
            int iOutputType = 0;
            int iOutputDeviceType = 0;
            int iOutputInfo = 0;

            if (listDataOfRecPacket[1].m_strValueName.ToLower().Contains("voice"))
            {
                iOutputType = 1;
                iOutputDeviceType = Convert.ToInt32(listDataOfRecPacket[1].m_strValue);
            }
            else if (listDataOfRecPacket[1].m_strValueName.ToLower().StartsWith("data"))
            {
                iOutputType = 2;

                if (listDataOfRecPacket[1].m_strValueName.ToLower().StartsWith("data_message"))
                {
                    iOutputInfo = 1;

                }
                else if (listDataOfRecPacket[1].m_strValueName.ToLower().StartsWith("data_msp"))
                {
                    iOutputInfo = 2;
                }
                else
                {
                    iOutputInfo = 3;
                }
            }

            BuffChannelModel rch = new BuffChannelModel();
            rch.CardJumper = _device.DeviceInfo.CardJumper_UInt64;
            rch.BufferIndex = iIndex;
            rch.RealMapChannelId = Convert.ToInt32(listDataOfRecPacket[0].m_strValue);
            rch.RealMapChannelMode = iOutputType;
            rch.VoiceChannelType = iOutputDeviceType;
            rch.Information = iOutputInfo;

            // Appended on every call with no duplicate check; the method returns true unless a
            // conversion throws, and such exceptions are not caught here.
            _device.DeviceInfo.ReadBuffChList.Add(rch);

            return true;
        }

        /// <summary>
        /// Unlike ReadBuffRequest, the mode is taken as the integer value of entry [1] rather than
        /// derived from its name. The entry is appended with no duplicate check.
        /// </summary>
        public bool WriteBuffRequest(List<CDataStructure> listDataOfRecPacket, int iIndex)
        {
            BuffChannelModel wch = new BuffChannelModel();
            wch.CardJumper = _device.DeviceInfo.CardJumper_UInt64;
            wch.BufferIndex = iIndex;
            wch.RealMapChannelId = Convert.ToInt32(listDataOfRecPacket[0].m_strValue);
            wch.RealMapChannelMode = Convert.ToInt32(listDataOfRecPacket[1].m_strValue);

            _device.DeviceInfo.WriteBuffChannelList.Add(wch);


            return true;
        }

        /// <summary>
        /// A null or empty path skips the download but still logs Finished, resets the search timer
        /// and returns true. A missing file returns false. A failed WriteProgramBytes is logged,
        /// yet the method continues and returns true.
        /// </summary>
        public bool ProgramDownload(string filePath, int tms)
        {
            try
            {
                CMainControl.AddReportLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - ProgramDownload Started", 1);

                if (!string.IsNullOrEmpty(filePath))
                {
                    if (!File.Exists(filePath))
                    {
                        CMainControl.AddErrorLog("File Does not Exist. Path: " + filePath, 1);
                        return false;
                    }

                    if (!WriteProgramBytes(filePath, tms))
                        CMainControl.AddErrorLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                            " UsbId: " + _device.DeviceInfo.UsbId +
                            " - ProgramDownload Failed. FilePath: " + filePath, 1);
                }

                CMainControl.AddReportLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - ProgramDownload Finished. FilePath: " + filePath, 1);

                // Reached on every path that does not return early, including when the download
                // itself failed.
                CMainControl.Mc.ResetSearchCardTimer();

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - FilePath: " + filePath + " - " + ex.Message, 1);

                return false;
            }
        }

        /// <summary>
        /// Reads the file as text and keeps only hex digits, prepending "AA". The result is
        /// converted to bytes and split into pieces of MEMORY_BUFFER_SIZE, each placed after a
        /// 4-byte header in a 64-byte message. Every message is built first and then sent with one
        /// SendToCard call. For example, file text "0102 03\n04" gives AA 01 02 03 04, a single
        /// piece sent with position flag 1.
        /// </summary>
        bool WriteProgramBytes(string filePath, int tms)
        {
            const int MESSAGE_BUFFER_SIZE = 64;
            const int MEMORY_BUFFER_SIZE = 60;

            List<CMsgPacket> listAllPacket = new List<CMsgPacket>();

            // dosya bilgisi okunuyor
            using (var fs = File.OpenRead(filePath))
            {
                byte[] buff = new byte[MEMORY_BUFFER_SIZE];

                var fileBytes = File.ReadAllText(filePath).Replace(" ", "").Replace(Environment.NewLine, "");
                // ToUpper runs before the filter so lower-case hex digits are kept; every other
                // character is dropped.
                var fileBytesWithMinication = $"AA{new string(fileBytes.ToUpper().Where(c => (c >= '0' && c <= '9') || (c >= 'A' && c <= 'F')).ToArray())}";

                var dd = fileBytesWithMinication.ToHexByteArray().Split(MEMORY_BUFFER_SIZE);

                for (int i = 0; i < dd.Length; i++)
                {
                    byte[] buffMessage = new byte[MESSAGE_BUFFER_SIZE];
                    var ddd = dd[i];

                    buffMessage[0] = Convert.ToByte(CTFConst.m_GroupCode_NorvivexRecorder);
                    buffMessage[1] = 0x1a;
                    buffMessage[2] = (byte)tms;

                    // The position flag is 1 for the first piece, 3 for the last and 2 for others;
                    // with a single piece, i == 0 is tested first, so it gets 1.
                    if (i == 0)
                    {
                        buffMessage[3] = 1; // ilk buff
                    }
                    else if (i == dd.Length - 1)
                    {
                        buffMessage[3] = 3; // son buff
                    }
                    else
                    {
                        buffMessage[3] = 2; // orta buff
                    }


                    // Each piece must be at most 60 bytes to fit after the header; bytes after the
                    // piece stay zero.
                    Array.Copy(ddd, 0, buffMessage, 4, ddd.Length);

                    bool bSend = false;
                    CMsgPacket packet = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral,
                       CMsgPacket.eTypeProject.SubNetwork, CMsgPacket.eTypeProject.Tc_Level1, CMainControl.Mc._XmlGroupSubject.GroupList, buffMessage, _device.DeviceInfo.CardJumper_UInt64, ref bSend, true);

                    listAllPacket.Add(packet);

                    Thread.Sleep(1);
                }
            }

            if (!CPacketFunction.SendToCard(_device, listAllPacket))
            {
                CMainControl.AddErrorLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - Length of Written Buff to Control Endpoint Is Invalid. Length: {MESSAGE_BUFFER_SIZE}", 1);
                return false;
            }


            return true;
        }


        /// <summary>
        /// Returns the register byte (0 to 255) or -1 on any failure. The request is [0]=5,
        /// [1]=e1Number, [2]=pageNumber, [3]=address, each cast to byte. A valid reply echoes 1, 5,
        /// e1, page and address in [0] to [4] and carries the data in [5]. For example, e1 2, page
        /// 0, address 0x10 sends 05 02 00 10, and the reply 01 05 02 00 10 7F returns 127.
        /// </summary>
        public int E1ReadRequest(int e1Number, int pageNumber, int address)
        {

            try
            {
                CMainControl.AddReportLog($"UsbId: {_device.DeviceInfo.UsbId} E1 Number: {e1Number} Page Number: {pageNumber} Address: {address} - E1ReadRequest Started", 1);

                // Set before sending, so the read thread starts no new read while the reply is
                // awaited; finally restores it on every path.
                m_bRdCtrlIsValidToReadForThread = false;

                const int MESSAGE_BUFFER_SIZE = 64;
                var buff = new byte[MESSAGE_BUFFER_SIZE];
                buff.Clear();
                buff[0] = 0x5;
                buff[1] = (byte)e1Number;
                buff[2] = (byte)pageNumber;
                buff[3] = (byte)address;


                bool bSend = false;
                CMsgPacket packet = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral,
                   CMsgPacket.eTypeProject.SubNetwork, CMsgPacket.eTypeProject.Tc_Level1, CMainControl.Mc._XmlGroupSubject.GroupList, buff, _device.DeviceInfo.CardJumper_UInt64, ref bSend, true);

                // Sent directly through SendToCard rather than through the write queue, so it does
                // not wait for WriteControlJob.
                if (!CPacketFunction.SendToCard(_device, packet))
                {
                    CMainControl.AddErrorLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - Length of Written Buff to Control Endpoint Is Invalid. Length: {MESSAGE_BUFFER_SIZE}", 1);
                    return -1;
                }

                // The reply must be exactly 64 bytes, or ReadFromControlEndpoint reports failure.
                int bufferReadLength = MESSAGE_BUFFER_SIZE;
                buff.Clear();

                // A synchronous read on the same IN endpoint that the background thread also
                // reads. The background thread is paused for this call, but a read it had
                // already started can still consume the reply.
                if (!ReadFromControlEndpoint(ref buff, ref bufferReadLength))
                {
                    CMainControl.AddErrorLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} - UsbId: {_device.DeviceInfo.UsbId} - Length of Buff Read From Control Endpoint Is Invalid. Length: {bufferReadLength}", 1);
                    return -1;
                }

                // The echo is compared with the same byte casts as the request, so an address of
                // 300 is sent and checked as 44.
                if (!(buff[0] == 0x1 && buff[1] == 0x5 && buff[2] == (byte)e1Number && buff[3] == (byte)pageNumber &&
                    buff[4] == (byte)address))
                {
                    CMainControl.AddErrorLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - Invalid Response For E1ReadRequest", 1);
                    return -1;
                }

                // Returned as a non-negative int, so a data byte of 0xFF gives 255 and cannot be
                // confused with the -1 failure value.
                var dd = buff[5];
                CMainControl.AddReportLog($"UsbId: {_device.DeviceInfo.UsbId} E1 Number: {e1Number} Page Number: {pageNumber} Address: {address} Data: {dd} - E1ReadRequest Finished", 1);

                return dd;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("E1 Read - " + ex.Message, 1);
                return -1;
            }
            finally
            {
                m_bRdCtrlIsValidToReadForThread = true;
            }
        }

        /// <summary>
        /// Sends command 6 with the data byte at [4] and [5]=1, where E1WriteBit sends [5]=0. It
        /// neither pauses the read thread nor waits for a reply.
        /// </summary>
        public bool E1WriteByte(int e1Number, int pageNumber, int address, byte data)
        {
            try
            {
                CMainControl.AddReportLog($"UsbId: {_device.DeviceInfo.UsbId} E1 Number: {e1Number} Page Number: {pageNumber} Address: {address} Data: {data} - E1WriteByte Started", 1);

                const int MESSAGE_BUFFER_SIZE = 64;

                var buff = new byte[MESSAGE_BUFFER_SIZE];
                buff.Clear();

                buff[0] = 0x6;
                buff[1] = (byte)e1Number;
                buff[2] = (byte)pageNumber;
                buff[3] = (byte)address;
                buff[4] = data;
                buff[5] = 1;


                bool bSend = false;
                CMsgPacket packet = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral,
                   CMsgPacket.eTypeProject.SubNetwork, CMsgPacket.eTypeProject.Tc_Level1, CMainControl.Mc._XmlGroupSubject.GroupList, buff, _device.DeviceInfo.CardJumper_UInt64, ref bSend, true);

                if (!CPacketFunction.SendToCard(_device, packet))
                {
                    CMainControl.AddErrorLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - Length of Written Buff to Control Endpoint Is Invalid. Length: {MESSAGE_BUFFER_SIZE}", 1);
                    return false;
                }

                CMainControl.AddReportLog($"UsbId: {_device.DeviceInfo.UsbId} E1 Number: {e1Number} Page Number: {pageNumber} Address: {address} Data: {data} - E1WriteByte Finished", 1);

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("E1 Write Byte - " + ex.Message, 1);
                return false;
            }
        }

        /// <summary>
        /// The sent byte has only bitNumber set to data and every other bit zero. BitArray.CopyTo
        /// puts element i in bit i, so bitNumber 3 with true gives 0x08, and false gives 0x00. A
        /// bitNumber outside 0 to 7 throws, which is logged and returns false.
        /// </summary>
        public bool E1WriteBit(int e1Number, int pageNumber, int address, int bitNumber, bool data)
        {
            try
            {
                CMainControl.AddReportLog($"UsbId: {_device.DeviceInfo.UsbId} E1 Number: {e1Number} Page Number: {pageNumber} Address: {address} BitNumber: {bitNumber} - E1WriteBit Started", 1);

                const int MESSAGE_BUFFER_SIZE = 64;

                var buff = new byte[MESSAGE_BUFFER_SIZE];
                buff.Clear();

                var bArray = new System.Collections.BitArray(8);
                bArray[bitNumber] = data;
                var bByte = new byte[1];
                bArray.CopyTo(bByte, 0);

                buff[0] = 0x6;
                buff[1] = (byte)e1Number;
                buff[2] = (byte)pageNumber;
                buff[3] = (byte)address;
                buff[4] = bByte[0];
                buff[5] = 0;


                bool bSend = false;
                CMsgPacket packet = new CMsgPacket(CMainControl.m_bStopLog ? null : CMainControl.m_logGeneral,
                   CMsgPacket.eTypeProject.SubNetwork, CMsgPacket.eTypeProject.Tc_Level1, CMainControl.Mc._XmlGroupSubject.GroupList, buff, _device.DeviceInfo.CardJumper_UInt64, ref bSend, true);

                if (!CPacketFunction.SendToCard(_device, packet))
                {
                    CMainControl.AddErrorLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} - Length of Written Buff to Control Endpoint Is Invalid. Length: {MESSAGE_BUFFER_SIZE}", 1);
                    return false;
                }

                CMainControl.AddReportLog($"CardJumper: {LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)} UsbId: {_device.DeviceInfo.UsbId} E1 Number: {e1Number} Page Number: {pageNumber} Address: {address} BitNumber: {bitNumber} - E1WriteByte Finished", 1);

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("E1 Write Bit - " + ex.Message, 1);
                return false;
            }
        }

        /// <summary>
        /// Queues each packet and records its bytes in WrCtrlWriteBuffer; nothing reaches the
        /// endpoint until WriteControlJob runs. It always returns true.
        /// </summary>
        public bool WriteToCard(List<CMsgPacket> listPacket)
        {
            foreach (var packet in listPacket)
            {
                m_listPacketForWrite.Enqueue(packet);
                _device.WrCtrlWriteBuffer.Push(packet.m_BinaryPacket, packet.m_BinaryPacket.Length);
            }

            return true;
        }

        /// <summary>
        /// Single-packet form of the overload above; it also always returns true.
        /// </summary>
        public bool WriteToCard(CMsgPacket packet)
        {
            m_listPacketForWrite.Enqueue(packet);
            _device.WrCtrlWriteBuffer.Push(packet.m_BinaryPacket, packet.m_BinaryPacket.Count());

            return true;
        }

        /// <summary>
        /// Writes buff to the bulk OUT endpoint of type 2, index 1. On a short write it increments
        /// the write error counter, sets buffSize to the count actually written and returns false.
        /// Single failing to find exactly one match, or the endpoint not being a CyBulkEndPoint,
        /// throws; that is logged and returns false.
        /// </summary>
        bool WriteBuffToControlEndpoint(byte[] buff, ref int buffSize)
        {
            try
            {
                var wrCtrlEndpoint = _device.DeviceInfo.EndpointList.Single(d => d.EndpointType == 2 && d.EndpointIndex == 1);

                var bulkOutEndpoint = (CyUSB.CyBulkEndPoint)wrCtrlEndpoint.UsbEndpoint;
                // A copy, so the requested length can be compared after XferData overwrites the
                // count.
                int dd = buffSize;
                bulkOutEndpoint.XferData(ref buff, ref dd);

                if (dd != buffSize)
                {
                    _device.AddErrWrCtrl();
                    buffSize = dd;

                    return false;
                }

                buffSize = dd;

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - " + ex.Message, 1);

                return false;
            }
        }
        /// <summary>
        /// Same pattern for the IN endpoint of type 1, index 1. A short read returns false with
        /// buffSize set to the actual count, but unlike the read thread it does not increment the
        /// read error counter.
        /// </summary>
        public bool ReadFromControlEndpoint(ref byte[] buff, ref int buffSize)
        {
            try
            {
                var rdCtrlEndpoint = _device.DeviceInfo.EndpointList.Single(d => d.EndpointType == 1 && d.EndpointIndex == 1);

                int dd = buffSize;
                rdCtrlEndpoint.UsbEndpoint.XferData(ref buff, ref dd);

                if (dd != buffSize)
                {
                    buffSize = dd;

                    return false;
                }

                buffSize = dd;

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - " + ex.Message, 1);

                return false;
            }
        }

        /// <summary>
        /// Finds the endpoint by type and index and calls CyUSB Abort on it. Zero or several
        /// matches make Single throw, which is logged and returns false.
        /// </summary>
        public bool AbortEndPoint(int iEndPOintType, int iIndex)
        {
            try
            {
                CyUSB.CyUSBEndPoint usbEndPoint = _device.DeviceInfo.EndpointList.Single(d => d.EndpointType == iEndPOintType && d.EndpointIndex == iIndex).UsbEndpoint;
                usbEndPoint.Abort();

                return true;

            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - " + ex.Message, 1);
                return false;
            }
        }

        /// <summary>
        /// Same lookup and error handling as AbortEndPoint, calling CyUSB Reset instead.
        /// </summary>
        public bool ResetEndPoint(int iEndPOintType, int iIndex)
        {
            try
            {
                CyUSB.CyUSBEndPoint usbEndPoint = _device.DeviceInfo.EndpointList.Single(d => d.EndpointType == iEndPOintType && d.EndpointIndex == iIndex).UsbEndpoint;
                usbEndPoint.Reset();

                return true;
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("CardJumper: " + LanriLio.CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64) +
                    " UsbId: " + _device.DeviceInfo.UsbId +
                    " - " + ex.Message, 1);

                return false;
            }
        }

        /// <summary>
        /// Holds an int and a long set by the constructor; m_UInt64 is declared as a signed long.
        /// </summary>
        class clsCardJumper
        {
            public int m_int;
            public long m_UInt64;

            public clsCardJumper(int i, long l)
            {
                m_int = i;
                m_UInt64 = l;
            }
        }

    }
}
