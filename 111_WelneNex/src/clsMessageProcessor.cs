/*
 * Turns raw bytes from one device into whole packets and hands them to packet handling on a
 * background thread. Both parsers run the same frame state machine: 0xAA, a length byte L, L
 * payload bytes, then 0xBB. They keep their state in fields, so a frame may span several calls.
 * ProcessMessage_WithDD reads 64-byte reports that start with 0xDD and carry a byte count at index
 * 63. ProcessMessage_WithoutDD reads raw bytes and keeps separate state for each of 96 buffer
 * indexes. Completed payloads go into a concurrent queue, and the thread started by the
 * constructor drains it until Close clears the run flag.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using LanriLio;
using Generals.Models;
using System.Collections.Concurrent;

namespace WelneNex
{
    public class clsMessageProcessor
    {

        /// <summary>
        /// Static, so every processor instance shares this lock; enqueues and the dequeue-plus-log
        /// step across all devices take it in turn.
        /// </summary>
        private readonly static object _lock = new object();
        /// <summary>
        /// Holds payloads with the 0xAA, length and 0xBB framing bytes removed; filled by both
        /// parsers and drained by ThreadProcRecPacketJob.
        /// </summary>
        private ConcurrentQueue<byte[]> m_listRecPacketbyte;

        #region /// Enumration

        /// <summary>
        /// Parser states in frame order: wait for 0xAA, read the length byte, collect the payload,
        /// expect 0xBB.
        /// </summary>
        private enum enumReadBuffState
        {
            eAA = 0,
            ePacketLength,
            eMessage,
            eBB
        }
        #endregion

        #region /// Data 

        readonly CDevice m_Device;
        /// <summary>
        /// Cleared by Close. The worker checks it only after draining the queue and sleeping 100
        /// ms, so packets already queued are still handled.
        /// </summary>
        bool m_bContinu = true;
        #region -- variable for ProcessMessage_WithDD() --
        private enumReadBuffState m_ReadBuffState_WithDD = enumReadBuffState.eAA;
        private Int32 m_iPacketLength_WithDD = 0;
        private Int32 m_iCountPacketLength_WithDD = 0;
        private List<byte> m_listPacketByte_WithDD = new List<byte>();
        #endregion

        #region -- variable for ProcessMessage_WithoutDD() region --
        /// <summary>
        /// Per-index parser state for ProcessMessage_WithoutDD, so streams from different buffer
        /// indexes never mix; the index passed in must be below 96.
        /// </summary>
        private enumReadBuffState[] m_ReadBuffState = new enumReadBuffState[96];
        private Int32[] m_iPacketLength = new Int32[96];
        private Int32[] m_iCountPacketLength = new Int32[96];
        private List<byte>[] m_listPacketByte = new List<byte>[96];
        #endregion

        #endregion

        #region /// Function
        /// <summary>
        /// 
        /// hope that each device has their own Message Processor
        /// 
        /// </summary>
        public clsMessageProcessor(CDevice _device)
        {
            m_Device = _device;

            #region -- variable for ProcessMessage_withDD() initial --
            m_ReadBuffState_WithDD = enumReadBuffState.eAA;
            #endregion

            #region -- variable for ProcessMessage_withoutDD() initial --
            for (int i = 0; i < 96; i++)
            {
                m_ReadBuffState[i] = enumReadBuffState.eAA;
                m_iPacketLength[i] = 0;
                m_iCountPacketLength[0] = 0;
                m_listPacketByte[i] = new List<byte>();
                m_listPacketByte[i].Clear();
            }
            #endregion

            m_listRecPacketbyte = new ConcurrentQueue<byte[]>();
            CMainControl.AddReportLog("A new MSG Q is created.", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
            m_bContinu = true;
            // A background thread, so it does not keep the process alive; it runs until Close is
            // called.
            Thread mainP = new System.Threading.Thread(new ThreadStart(ThreadProcRecPacketJob));
            mainP.IsBackground = true;
            mainP.Start();
        }
        public void Close()
        {
            m_bContinu = false;
            CMainControl.AddReportLog("Close Dequeue th by m_bContinu = 0", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
        }
        private void ThreadProcRecPacketJob()
        {
            try
            {
                while (m_bContinu)
                {
                    try
                    {
                        while (m_listRecPacketbyte.Count() > 0)
                        {
                            try
                            {
                                string sss;
                                // Dequeue
                                byte[] bPacket;
                                lock (_lock)
                                {
                                    // A failed TryDequeue sleeps 5 ms and goes back to the Count
                                    // check rather than blocking.
                                    bool gotItem = m_listRecPacketbyte.TryDequeue(out bPacket);
                                    if (!gotItem)
                                    {
                                        CMainControl.AddReportLog("TryDequeue failed-1", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                        Thread.Sleep(5);
                                        continue;
                                    }
                                    sss = "Dequeue New Packet: ";
                                    sss += bPacket.ToStringRepresentation();
                                    sss += " Count: ";
                                    sss += m_listRecPacketbyte.Count().ToString();

                                    CMainControl.AddReportLog(sss, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                }
                                if (bPacket.Count() == 0)
                                {
                                    CMainControl.AddReportLog("TryDequeue bPacket count is zero", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                    Thread.Sleep(5);
                                    continue;
                                }
                                // Each packet is parsed and dispatched on a thread-pool task so
                                // that a slow handler can be timed.
                                Task task = Task.Run(() =>
                                {
                                    try
                                    {
                                        bool bValid = false;
                                        // The packet is built from the payload and this device's
                                        // card jumper. Only packets whose m_bValid is true reach
                                        // CPacketFunction.ReceiveFromCard, and the rest are logged
                                        // as hex.
                                        CMsgPacket mspPacket = new CMsgPacket(CMainControl.m_logGeneral,
                                                CMsgPacket.eTypeProject.eRecorder, CMsgPacket.eTypeProject.ePH, CMainControl.Mc._XmlGroupSubject.GroupList, bPacket, m_Device.DeviceInfo.CardJumper_UInt64, ref bValid);
                                        if (mspPacket.m_bValid == true)
                                        {
                                            CPacketFunction.ReceiveFromCard(m_Device, mspPacket, ref bValid);
                                        }
                                        else
                                        {
                                            // Hex value error
                                            CMainControl.AddErrorLog("Error, " + bPacket.ToHexStr(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                        }

                                    }
                                    catch (Exception e1)
                                    {
                                        CMainControl.AddReportLog("Exception: TryDequeue failed-2" + e1.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                    }
                                });
                                // Wait(2000) returns false on timeout without cancelling the task,
                                // so a slow packet keeps running while the next one starts. From
                                // then on, handling can finish out of queue order.
                                if (!task.Wait(2000))
                                {
                                    CMainControl.AddReportLog("Dequeue: Processing packet exceeds 2 seconds", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                    sss = "Dequeue: ";
                                    sss += bPacket.ToStringRepresentation();
                                    sss += " Count: ";
                                    sss += m_listRecPacketbyte.Count().ToString();

                                    CMainControl.AddReportLog(sss, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                }

                            }
                            catch (Exception e2)
                            {
                                CMainControl.AddReportLog("Exception: TryDequeue failed-3" + e2.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                            }
                        }
                        // Polls every 100 ms once the queue is empty.
                        Thread.Sleep(100);
                    }
                    catch (Exception e2)
                    {
                        CMainControl.AddReportLog("Exception: TryDequeue failed-4" + e2.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                    }

                }
                CMainControl.AddReportLog("Dequeue_thread Stopped by m_bContinu = 0", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
            }
            catch (Exception e0)
            {
                CMainControl.AddReportLog("Exception: TryDequeue failed-5" + e0.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
            }
        }/// End of  Main Process
        public bool ProcessMessage_WithDD(byte[] readBuffer)
        {
            /// Parameter Check
            if ((readBuffer.Length == 64) && (readBuffer[0] == 0xdd))
            {
                // Index 63 holds the number of used bytes including the 0xDD header, so bytes 1 to
                // x-1 are parsed. For x = 10 that is bytes 1–9, and x of 0 or 1 parses nothing.
                // Counts above 63 are rejected because the report has only 64 bytes.
                int x = readBuffer[63];
                if (x <= 63)
                {
                    for (int i = 1; i < x;i++)
                    {
                        // Example: AA 03 11 22 33 BB, read over one or more reports, enqueues {11,
                        // 22, 33}, and bytes before the first 0xAA are skipped.
                        switch (m_ReadBuffState_WithDD)
                        {
                            case enumReadBuffState.eAA: // State 1
                                if (readBuffer[i] == 0xaa)
                                {
                                    m_ReadBuffState_WithDD = enumReadBuffState.ePacketLength; // New State
                                }
                                break;

                            case enumReadBuffState.ePacketLength:
                                // A zero length marks a filler 0xAA and sends the parser back to
                                // waiting; one length byte allows payloads of 1 to 255 bytes.
                                m_iPacketLength_WithDD = readBuffer[i];
                                if (m_iPacketLength_WithDD == 0) // This is dummy A_A
                                {
                                    m_ReadBuffState_WithDD = enumReadBuffState.eAA; // Back Old State
                                    m_iPacketLength_WithDD = 0;
                                    m_iCountPacketLength_WithDD = 0;
                                    m_listPacketByte_WithDD.Clear();
                                }
                                else
                                {
                                    m_ReadBuffState_WithDD = enumReadBuffState.eMessage; // New State
                                }
                                break;
                            case enumReadBuffState.eMessage: // State 2
                                                             // copy to PcketByte
                                m_listPacketByte_WithDD.Add(readBuffer[i]);

                                // count and check the length
                                m_iCountPacketLength_WithDD++;
                                // Once L bytes are collected, the next byte must be 0xBB.
                                if (m_iCountPacketLength_WithDD == m_iPacketLength_WithDD) // Check copy numberr
                                {
                                    m_ReadBuffState_WithDD = enumReadBuffState.eBB; // New State
                                }
                                break;
                            case enumReadBuffState.eBB: // State 3
                                // Any other byte discards the collected payload, and that byte is
                                // not rechecked as a new 0xAA.
                                if (readBuffer[i] == 0xbb)
                                {
                                    byte[] storedByte = new byte[m_listPacketByte_WithDD.Count];
                                    for (int j = 0; j < m_listPacketByte_WithDD.Count; j++)
                                    {
                                        storedByte[j] = m_listPacketByte_WithDD[j];
                                    }
                                    if (storedByte.Length != 0)
                                    {
                                        lock (_lock)
                                        {
                                            m_listRecPacketbyte.Enqueue(storedByte);
                                        }
                                        string sss = "Enqueue New Packet_WithDD: ";
                                        sss += storedByte.ToStringRepresentation();
                                        sss += " Count: ";
                                        sss += m_listRecPacketbyte.Count().ToString();

                                        CMainControl.AddReportLog(sss, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                    }

                                }
                                else
                                    CMainControl.AddReportLog("no detect__ BB - rejected Message", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                // The parser resets after every closing position, accepted or not,
                                // so the next frame starts with an empty list.
                                m_ReadBuffState_WithDD = enumReadBuffState.eAA; // New State
                                m_iPacketLength_WithDD = 0;
                                m_iCountPacketLength_WithDD = 0;
                                m_listPacketByte_WithDD.Clear();
                                break;
                            default:
                                CMainControl.AddReportLog("ProcessMessage_WithDD - m_ReadBuffState_WithDD = " + m_ReadBuffState_WithDD.ToString(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                m_ReadBuffState_WithDD = enumReadBuffState.eAA;
                                break;
                        }
                    }
                }
                else {
                    CMainControl.AddReportLog("Number of Data is more than 63, Number = " + x.ToString(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                }
            }
            else
            {
                if (readBuffer.Length != 64)
                    CMainControl.AddErrorLog("Buffer Size != 64, Buffer Size = " + readBuffer.Length.ToString(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                else if (readBuffer[0] != 0xdd)
                    CMainControl.AddErrorLog("Buffer[0] != 0xdd, Buffer[0] = " + readBuffer[0].ToHexStr(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
            }
            // Returns whether byte 0 is 0xDD, even when the report was rejected for its length or
            // count; an empty array is logged as a wrong size and then throws here.
            return readBuffer[0] == 0xdd;
        }
        /// <summary>
        /// Same frame machine as ProcessMessage_WithDD, but over every byte of readBuffer and with
        /// state chosen by BufferIndex_. An index of 96 or more throws on the first array access,
        /// which the catch logs.
        /// </summary>
        public bool ProcessMessage_WithoutDD(byte[] readBuffer, byte BufferIndex_)
        {
            try
            {
                for (int i = 0; i < readBuffer.Length; i++)
                {
                    switch (m_ReadBuffState[BufferIndex_])
                    {
                        case enumReadBuffState.eAA: // State 1
                            if (readBuffer[i] == 0xaa)
                            {
                                m_ReadBuffState[BufferIndex_] = enumReadBuffState.ePacketLength; // New State
                            }
                            break;

                        case enumReadBuffState.ePacketLength:
                            m_iPacketLength[BufferIndex_] = readBuffer[i];
                            if (m_iPacketLength[BufferIndex_] == 0) // This is dummy A_A
                            {
                                m_ReadBuffState[BufferIndex_] = enumReadBuffState.eAA; // Back Old State
                                m_iPacketLength[BufferIndex_] = 0;
                                m_iCountPacketLength[BufferIndex_] = 0;
                                m_listPacketByte[BufferIndex_].Clear();
                            }
                            else
                            {
                                m_ReadBuffState[BufferIndex_] = enumReadBuffState.eMessage; // New State
                            }
                            break;
                        case enumReadBuffState.eMessage: // State 2
                                                         // copy to PcketByte
                            m_listPacketByte[BufferIndex_].Add(readBuffer[i]);

                            // count and check the length
                            m_iCountPacketLength[BufferIndex_]++;
                            if (m_iCountPacketLength[BufferIndex_] == m_iPacketLength[BufferIndex_]) // Check copy numberr
                            {
                                m_ReadBuffState[BufferIndex_] = enumReadBuffState.eBB; // New State
                            }
                            break;

                        case enumReadBuffState.eBB: // State 3
                            // A failed enqueue is logged with its payload, and the frame state is
                            // still reset below.
                            if (readBuffer[i] == 0xbb)
                            {
                                byte[] storedByte = new byte[m_listPacketByte[BufferIndex_].Count];
                                for (int j = 0; j < m_listPacketByte[BufferIndex_].Count; j++)
                                {
                                    storedByte[j] = m_listPacketByte[BufferIndex_][j];
                                }
                                if (storedByte.Length != 0)
                                {
                                    try {
                                        // Enqueue
                                        lock (_lock)
                                        {
                                            m_listRecPacketbyte.Enqueue(storedByte);
                                        }
                                        string sss = "Enqueue New Packet_WithoutDD: ";
                                        sss += storedByte.ToStringRepresentation();
                                        sss += " Count: ";
                                        sss += m_listRecPacketbyte.Count().ToString();
                                        CMainControl.AddReportLog(sss, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                    }
                                    catch(Exception e)
                                    {
                                        CMainControl.AddExceptionLog(e.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                        string sss = "Exception: Enqueue";
                                        sss += storedByte.ToStringRepresentation();
                                        CMainControl.AddReportLog(sss, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                                    
                                    }
                                }

                            }
                            else
                                CMainControl.AddReportLog("no detect__ BB - rejected Message", (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                            m_ReadBuffState[BufferIndex_] = enumReadBuffState.eAA; // New State
                            m_iPacketLength[BufferIndex_] = 0;
                            m_iCountPacketLength[BufferIndex_] = 0;
                            m_listPacketByte[BufferIndex_].Clear();
                            break;
                        default:
                            CMainControl.AddReportLog("ProcessMessage_WithoutDD - BufferIndex_ = " + BufferIndex_.ToString() +"m_ReadBuffState[BufferIndex_]" + m_ReadBuffState[BufferIndex_].ToString(), (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
                            m_ReadBuffState[BufferIndex_] = enumReadBuffState.eAA;
                            break;
                    }
                }
            }
            catch (Exception oEx)
            {
                CMainControl.AddExceptionLog("ProcessMessage_WithoutDD: " + oEx.Message, (byte)CTFConst.LOG_TYPE.LOG_SERVICE);
            }

            // Always true; problems show only in the logs.
            return true;
        }
        #endregion
    }
}
