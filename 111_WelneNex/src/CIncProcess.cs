/*
 * Tracks counting-pattern integrity on card buffer slots. CIncProcess keeps one CThreadIncProcess
 * per (RdNumber, BufferIndex) pair: it creates the worker on StartIncProcess, stops and removes it
 * on StopIncProcess or Stop, and forwards reset and status requests to it. Each worker owns a
 * reader on the device write buffer and a thread that pops 12288-byte blocks, cuts out the 126
 * bytes of its slot and passes them to ProcessInc. ProcessInc first locks onto the sequence, then
 * counts pattern and control errors. Status packets carrying the sync state and both counts go to
 * clients at thread start, on sync, on every error and on request.
 */
using Generals;
using Microsoft.SqlServer.Server;
using LanriLio;
using NAudio.Wave;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Remoting.Messaging;
using System.Threading;

namespace WelneNex
{
    public class CIncProcess
    {
        private CDevice _device;

        /// <summary>
        /// Keyed by the (RdNumber, BufferIndex) pair; requests for a pair with no entry do nothing.
        /// </summary>
        List<CThreadIncProcess> m_ThreadList = new List<CThreadIncProcess>();
        public CIncProcess(CDevice device)
        {
            _device = device;
        }

        public void StartIncProcess(Int32 iRdNumber, Int32 iBufferIndex)
        {
            // A second start for a pair that already runs keeps the existing worker and its
            // counters.
            CThreadIncProcess item = m_ThreadList.FirstOrDefault(d => d._RdNumber == iRdNumber && d._BufferIndex == iBufferIndex);
            if (item == null)
            {
                item = new CThreadIncProcess(iRdNumber, iBufferIndex, _device);
                m_ThreadList.Add(item);
            }
            else
            {
            }
        }

        public void StopIncProcess(Int32 iRdNumber, Int32 iBufferIndex)
        {
            CThreadIncProcess item = m_ThreadList.FirstOrDefault(d => d._RdNumber == iRdNumber && d._BufferIndex == iBufferIndex);
            if (item == null)
            {
            }
            else
            {
                // Stop only signals the worker; its thread leaves the loop at the next check of
                // the terminate flag and is not joined here.
                item.Stop();
                m_ThreadList.Remove(item);
            }
        }

        public void ResetInc(Int32 iRdNumber, Int32 iBufferIndex)
        {
            CThreadIncProcess item = m_ThreadList.FirstOrDefault(d => d._RdNumber == iRdNumber && d._BufferIndex == iBufferIndex);
            if (item == null)
            {
            }
            else
            {
                item.ResetInc();
            }
        }

        public void GetIncStatus(Int32 iRdNumber, Int32 iBufferIndex)
        {
            CThreadIncProcess item = m_ThreadList.FirstOrDefault(d => d._RdNumber == iRdNumber && d._BufferIndex == iBufferIndex);
            if (item == null)
            {
            }
            else
            {
                item.SendIncResultPacket();
            }
        }

        public void Stop()
        {
            for(Int32 i = 0; i < m_ThreadList.Count; i++)
            {
                m_ThreadList[i].Stop();
            }
            m_ThreadList.Clear();
        }

        public class CThreadIncProcess
        {
            /// <summary>
            /// The slot offsets used in ThreadBody stay inside this block only for RdNumber 1 to 3
            /// and BufferIndex 0 to 31.
            /// </summary>
            private const Int32 BufferSize = 12288;
            public readonly CDevice _device;
            private readonly CReadBuffer _deviceBufferReader;
            private volatile bool _terminated;
            private Thread _thread;
            public Int32 _RdNumber = 0;
            public Int32 _BufferIndex = 0;
            
            //Variable for Inc
            private Int32 m_iBeforeIncPatttern = 0;
            private Int32 m_iCurrentIncPattern = 0;
            private Int32 m_iBeforeIncCtrl = 0;
            private Int32 m_iCurrentIncCtrl = 0;
            private Int32 m_iIncPatternError = 0;
            private Int32 m_iIncCtrlError = 0;

            private Boolean m_bSynced = false;

            public CThreadIncProcess(Int32 iRdNumber, Int32 iBufferIndex, CDevice device)
            {
                _device = device;
                _RdNumber = iRdNumber;
                _deviceBufferReader = new CReadBuffer();
                _deviceBufferReader = _device.DeviceWriteBuffer.CreateReader();
                _deviceBufferReader.Init();
                _BufferIndex = iBufferIndex;
                // The thread starts inside the constructor, so the reader and indexes must be set
                // before this line.
                _thread = new Thread(() => ThreadBody(iRdNumber, iBufferIndex));
                _thread.Start();
            }
            private void ThreadBody(Int32 iRdNumber, Int32 iBufferIndex)
            {
                try
                {
                    SendIncResultPacket();
                    while (!_terminated)
                    {
                        try
                        {
                            byte[] read_Buffer1 = new byte[BufferSize];
                            byte[] Packet = new byte[126];
                            if (_deviceBufferReader.Pop(ref read_Buffer1, BufferSize) == CWriteBuffer.QUEUE_NOERROR)
                            {
                                // Each 128-byte slot gives two 63-byte runs, skipping the first
                                // byte of each 64-byte half. For RdNumber 2 and BufferIndex 3 the
                                // base is 4096 + 384 = 4480, so bytes 4481–4543 fill Packet[0..62]
                                // and bytes 4545–4607 fill Packet[63..125].
                                Array.Copy(read_Buffer1, (iRdNumber - 1) * 4096 + (iBufferIndex * 128) + 1, Packet, 0, 63);
                                Array.Copy(read_Buffer1, (iRdNumber - 1) * 4096 + (iBufferIndex * 128) + 65, Packet, 63, 63);
                                ProcessInc(Packet);
                            }
                            else
                            {
                                // With no block ready the thread sleeps 7 ms, so the poll does not
                                // spin.
                                Thread.Sleep(7);
                            }
                        }
                        catch (Exception ex)
                        {
                            CMainControl.AddExceptionLog("CardJumper: " + CGeneral.ConvertToHex((UInt64)_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + ex.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                            // Any failure while reading or processing ends this worker's thread;
                            // it is not restarted.
                            break;
                        }
                    }
                }
                catch (Exception oEx)
                {
                    CMainControl.AddExceptionLog("ThreadBody - " + oEx.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                }
            }

            /// <summary>
            /// The pattern and control values live in fields, so a sequence carries across packets,
            /// and bytes are compared as values 0–255.
            /// </summary>
            private void ProcessInc(byte[] buffer)
            {
                for (Int32 i = 0; i < 126; i++)
                {
                    if (m_bSynced == false)
                    {
                        m_iBeforeIncPatttern = m_iCurrentIncPattern;
                        m_iCurrentIncPattern = buffer[i];
                        // Sync is found when byte 221 is followed by 7. Control tracking then
                        // starts as if 222 and 221 were the last two control values, so the next
                        // control value is expected to be 220.
                        if(m_iBeforeIncPatttern == 221 && m_iCurrentIncPattern == 7)
                        {
                            m_iBeforeIncCtrl = 222;
                            m_iCurrentIncCtrl = m_iBeforeIncPatttern;
                            m_bSynced = true;
                            SendIncResultPacket();
                        }
                    }
                    else if (m_bSynced == true)
                    {
                        m_iBeforeIncPatttern = m_iCurrentIncPattern;
                        m_iCurrentIncPattern = buffer[i];
                        // Byte 7 closes a run, and the byte before it is the control value, which
                        // must be one less than the previous control value; a previous value of
                        // 220 or 0 accepts anything. Example: 215 then 214 passes, while 215 then
                        // 213 adds one control error.
                        if (m_iCurrentIncPattern == 0x7)
                        {
                            m_iBeforeIncCtrl = m_iCurrentIncCtrl;
                            m_iCurrentIncCtrl = m_iBeforeIncPatttern;
                            if (m_iBeforeIncCtrl == 220 || m_iBeforeIncCtrl - m_iCurrentIncCtrl == 1) { }
                            else { if (m_iBeforeIncCtrl != 0) { m_iIncCtrlError++; SendIncResultPacket(); CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex((UInt64)_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + m_iIncCtrlError.ToString(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE); } }
                        }
                        // Every byte other than 7 must be exactly one more than the byte before
                        // it: 8 after 7 passes, while 9 after 7 counts a pattern error.
                        if (m_iCurrentIncPattern == 0x7 || m_iCurrentIncPattern - m_iBeforeIncPatttern == 1) {}
                        else { m_iIncPatternError++; SendIncResultPacket(); CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex((UInt64)_device.DeviceInfo.CardJumper_UInt64) + " UsbId: " + _device.DeviceInfo.UsbId + " - " + m_iIncPatternError.ToString(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE); }
                    }
                }
            }

            public void SendIncResultPacket()
            {
                // Past 100 errors of either kind the worker drops sync and zeroes both counts.
                // ResetInc calls back here with zero counts, so an UnSynced status with zero
                // counts is sent in place of the large counts.
                if(m_iIncCtrlError > 100 || m_iIncPatternError > 100) { m_bSynced = false; ResetInc(); }
                else
                {
                    List<CDataStructure> listData = new List<CDataStructure>();
                    if (m_bSynced == true) { listData.Add(new CDataStructure("Status", 1.ToString(), "Synced", null)); }
                    else { listData.Add(new CDataStructure("Status", 0.ToString(), "UnSynced", null)); }
                    listData.Add(new CDataStructure("PatternErrValue", m_iIncPatternError.ToString(), "", null));
                    listData.Add(new CDataStructure("CtrlErrValue", m_iIncCtrlError.ToString(), "", null));

                    // The log argument is null while logging is stopped.
                    CMsgPacket mspGB_ResetIncValue = new CMsgPacket(CMainControl.m_bStopLog == true ? null : CMainControl.m_logGeneral,
                    CMsgPacket.eTypeProject.eRecorder, CMsgPacket.eTypeProject.eRecorder, CMainControl.Mc._XmlGroupSubject.GroupList, CTFConst.m_GroupCode_NorvivexRecorder,
                        (byte)CMsgCode.GB_IncErrValueUpdateFromCard__UpdateDetailInfo, _device.DeviceInfo.CardJumper_UInt64, _BufferIndex, false, listData);

                    CPacketFunction.SendToClient(null, mspGB_ResetIncValue);
                }
            }
            public void ResetInc()
            {
                m_iIncCtrlError = 0;
                m_iIncPatternError = 0;
                SendIncResultPacket();
            }
            public void Stop()
            {
                // Releases this worker's reader on the device buffer, then tells the thread loop
                // to end.
                _device.DeviceWriteBuffer.FreeReader(_deviceBufferReader);
                _terminated = true;
            }
        }

    }
}
