using BRIREVEL;
using LanriLio;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

namespace WelneNex
{
    internal class CShortcutMng
    {
        /// <summary>
        /// One running shortcut, which executes its packet list on its own thread and raises
        /// m_evtEndOfThread when the list ends or stops early.
        /// </summary>
        class CShortcut
        {
            public CDevice m_device;
            public clsAcceptableClient m_client;
            public int m_iShortcutId;
            public int m_iType = 0; //   0=Off, 1=ON, 2=Simple
            public ulong m_iCardJumper;
            public int m_iRdVoiceChannelIndex;
            public int m_iWrVoiceChannelIndex;
            public int m_iRdDataChannelIndex;
            public int m_iWrDataChannelIndex;
            public int m_iRdBuffer;
            public int m_iWrBuffer;
            public event EndOFThread m_evtEndOfThread;
            public delegate void EndOFThread(CShortcut sh);
            public Thread m_thExecute;
            bool m_bTerminate = false;
            bool m_bStopDelay = false;
            public CShortcut(CDevice device, clsAcceptableClient client, int iShortcutId, int iType, ulong iCardJumper, int iRdVoiceChannelIndex, int iWrVoiceChannelIndex, int iRdDataChannelIndex, int iWrDataChannelIndex, int iRdBuffer, int iWrBuffer)
            {
                m_device = device;
                m_client = client;
                m_iShortcutId = iShortcutId;
                m_iType = iType;
                m_iCardJumper = iCardJumper;
                m_iRdVoiceChannelIndex = iRdVoiceChannelIndex;
                m_iWrVoiceChannelIndex = iWrVoiceChannelIndex;
                m_iRdDataChannelIndex = iRdDataChannelIndex;
                m_iWrDataChannelIndex = iWrDataChannelIndex;
                m_iRdBuffer = iRdBuffer;
                m_iWrBuffer = iWrBuffer;
            }
            public void StartThread(List<CXmlShortcut.PacketModel> listShortcutPacket)
            {
                m_thExecute = new Thread(() => ExcecutePackets(listShortcutPacket));
                m_thExecute.Start();
            }
            public void StopThread()
            {
                m_bTerminate = true;
            }
            public void StopDelay()
            {
                CMainControl.AddReportLog("StopDelay", 1);
                m_bStopDelay = true;
            }
            /// <summary>
            /// Runs packets in order. Terminate is checked only between packets, so a packet
            /// already running, including its one-second pause, finishes first.
            /// </summary>
            bool ExcecutePackets(List<CXmlShortcut.PacketModel> listPackets)
            {
                try
                {
                    
                    foreach (CXmlShortcut.PacketModel item in listPackets)
                    {
                        if (m_bTerminate)
                        {
                            // Each exit path raises the end event so the manager drops this
                            // shortcut from its list; an exception skips the event, and the entry
                            // then stays listed.
                            m_evtEndOfThread?.Invoke(this);
                            return true;
                        }
                        if (item.Packet.StartsWith("DELAY"))
                        {
                            // Resets the stop flag before each delay, so StopDelay only cuts short
                            // the delay that is running at the time.
                            m_bStopDelay = false;
                            DelayInShortcut(item.Packet);
                        }
                        else
                        {
                            if (CreateShortcutPacket(item.Packet) == false)
                            {
                                m_evtEndOfThread?.Invoke(this);
                                return false;
                            }
                        }
                    }
                    m_evtEndOfThread?.Invoke(this);
                }
                catch (Exception ex)
                {
                    CMainControl.AddExceptionLog("ExcecutePackets - " + ex.Message, 1);
                }
                return true;
            }
            void DelayInShortcut(string strDelay)
            {
                CMainControl.AddReportLog("Start - DelayInShortcut", 1);
                try
                {
                    // A packet such as "DELAY(250)" gives 250 ms, waited out as 25 sleeps of 10 ms
                    // so a stop is noticed within about 10 ms. Values under 10 give no wait, and
                    // unparsable text logs the error and waits 1 s.
                    int iValue = Convert.ToInt32(strDelay.Replace("DELAY", "").Replace("(", "").Replace(")", ""));
                    int iCount = iValue / 10;
                    for (int index = 0; index < iCount; index++)
                    {
                        if (m_bStopDelay || m_bTerminate)
                        {
                            break;
                        }
                        Thread.Sleep(10);
                    }
                }
                catch (Exception ex)
                {
                    CMainControl.AddExceptionLog("DelayInShortcut - " + ex.Message, 1);
                    Thread.Sleep(1000);
                }
                CMainControl.AddReportLog("End - DelayInShortcut", 1);
            }
            bool CreateShortcutPacket(string strPacket)
            {
                try
                {
                    // A channel or buffer index of -1 is passed as "0" when filling the general
                    // packet template.
                    string strPacket2 = CMsgPacket.ConvertGeneralToTextMessage(
                        CMainControl.Mc._XmlGroupSubject,
                        strPacket,
                        m_iCardJumper.ToString(),
                        m_iRdVoiceChannelIndex == -1 ? "0" : m_iRdVoiceChannelIndex.ToString(),
                        m_iWrVoiceChannelIndex == -1 ? "0" : m_iWrVoiceChannelIndex.ToString(),
                        m_iRdDataChannelIndex == -1 ? "0" : m_iRdDataChannelIndex.ToString(),
                        m_iWrDataChannelIndex == -1 ? "0" : m_iWrDataChannelIndex.ToString(),
                        m_iRdBuffer == -1 ? "0": m_iRdBuffer.ToString(),
                        m_iWrBuffer == -1 ? "0" : m_iWrBuffer.ToString());
                    // An empty conversion result ends the whole shortcut with false; an invalid
                    // packet is only skipped.
                    if (strPacket2 != "")
                    {
                        CMsgPacket packet2 = new CMsgPacket(CMainControl.m_bStopLog == false ? CMainControl.m_logGeneral : null, CMsgPacket.eTypeProject.Client, CMsgPacket.eTypeProject.Client, CMainControl.Mc._XmlGroupSubject.GroupList, strPacket2,true);
                        if (packet2.m_bValid)
                        {
                            if (m_device == null)
                            {
                                // Looks the device up by card jumper only when none was given, and
                                // the result is kept for later packets.
                                m_device = CMainControl.Mc._deviceController._deviceList.FirstOrDefault(d => d.DeviceInfo.CardJumper_UInt64 == m_iCardJumper);
                            }
                            CPacketFunction.ReceiveFromClient(m_device, m_client, packet2);
                            // Fixed one-second spacing between sent packets.
                            Thread.Sleep(1000);
                        }
                    }
                    else
                    {
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    CMainControl.AddExceptionLog("CreateShortcutPacket - " + ex.Message, 1);
                }
                return true;
            }
        }

        object k_Lock_m_listShortcut = new object();
        List<CShortcut> m_listShortcut { get; set; } = new List<CShortcut>();
        /// <summary>
        /// Dumps every listed shortcut to the report log while holding the list lock.
        /// </summary>
        public void k_Show_ShortcutList()
        {
            lock (k_Lock_m_listShortcut)
            {
                int count = m_listShortcut.Count;
                CMainControl.AddReportLog("Start k_Show_ShortcutList - List counte:" + string.Format("{0}", count), 1);
                try
                {
                    for (int i = 0; i < count; i++)
                    {
                        CMainControl.AddReportLog("m_iShortcutId --------------------------------------", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iShortcutId= " + string.Format("{0}", m_listShortcut[i].m_iShortcutId), 1);
                        CMainControl.AddReportLog("m_iCardJumper --------------------------------------\",", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iCardJumper= " + string.Format("{0}", m_listShortcut[i].m_iCardJumper), 1);
                        CMainControl.AddReportLog("m_iRdVoiceChannelIndex --------------------------------------\",", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iRdVoiceChannelIndex= " + string.Format("{0}", m_listShortcut[i].m_iRdVoiceChannelIndex), 1);
                        CMainControl.AddReportLog("m_iWrVoiceChannelIndex --------------------------------------\",", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iWrVoiceChannelIndex= " + string.Format("{0}", m_listShortcut[i].m_iWrVoiceChannelIndex), 1);
                        CMainControl.AddReportLog("m_iRdDataChannelIndex --------------------------------------\",", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iRdDataChannelIndex= " + string.Format("{0}", m_listShortcut[i].m_iRdDataChannelIndex), 1);
                        CMainControl.AddReportLog("m_iRdBuffer --------------------------------------\",", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iRdBuffer= " + string.Format("{0}", m_listShortcut[i].m_iRdBuffer), 1);
                        CMainControl.AddReportLog("m_iWrBuffer --------------------------------------\",", 1);
                        CMainControl.AddReportLog("Shortcut list" + string.Format("{0}", i) + ": m_iWrBuffer= " + string.Format("{0}", m_listShortcut[i].m_iWrBuffer), 1);
                    }
                    CMainControl.AddReportLog("End k_Show_ShortcutList", 1);
                }
                catch (Exception ex)
                {
                    CMainControl.AddExceptionLog("k_Show_ShortcutList - " + ex.Message, 1);
                }
            }
        }
        /// <summary>
        /// Decides what to do by iType and whether a match exists. With no match, types 0, 1 and 2
        /// start the Off, On or Simple packet list. With a match, 4 stops the current delay and 3
        /// terminates the shortcut and removes it. Other combinations do nothing.
        /// </summary>
        public void NewShortcut(CDevice device, clsAcceptableClient client, int iShortcutId, int iType, ulong iCardJumper, int iRdVoiceChannelIndex, int iWrVoiceChannelIndex, int iRdDataChannelIndex, int iWrDataChannelIndex, int iRdBuffer, int iWrBuffer)
        {
            try
            {
                k_Show_ShortcutList();
                lock (k_Lock_m_listShortcut)
                {
                    // A match must have the same device, shortcut id, card jumper and read voice
                    // channel; the other indices are not compared.
                    CShortcut activeSh = m_listShortcut.FirstOrDefault(d =>
                    d.m_device == device
                    && d.m_iShortcutId == iShortcutId
                    && d.m_iCardJumper == iCardJumper
                    && d.m_iRdVoiceChannelIndex == iRdVoiceChannelIndex );
                    if (activeSh == null)
                    {
                        CMainControl.AddReportLog("_____________________ Shortcut is not in list _______________", 1);
                        activeSh = new CShortcut(device, client, iShortcutId, iType, iCardJumper, iRdVoiceChannelIndex, iWrVoiceChannelIndex, iRdDataChannelIndex, iWrDataChannelIndex, iRdBuffer, iWrBuffer);
                        activeSh.m_evtEndOfThread += ActiveSh_m_evtEndOfThread;
                        // Re-entering the same lock on this thread is allowed by Monitor, so this
                        // nested lock does not block.
                        lock (k_Lock_m_listShortcut)
                        {
                            m_listShortcut.Add(activeSh);
                        }
                        // Only the first group that holds the id is used. If no group has it, the
                        // entry is still added but no thread starts, and it stays in the list.
                        foreach (CXmlShortcut.GroupModel group in CMainControl.Mc._XmlShortcut.GroupList)
                        {
                            CXmlShortcut.ShortcutModel sh = group.ShortcutList.FirstOrDefault(d => d.Id == iShortcutId);
                            if (sh != null)
                            {
                                if (iType == 2)
                                {
                                    activeSh.StartThread(sh.SimplePacketList);
                                }
                                else if (iType == 1)
                                {
                                    activeSh.StartThread(sh.OnPacketList);
                                }
                                else if (iType == 0)
                                {
                                    activeSh.StartThread(sh.OffPacketList);
                                }
                                break;
                            }
                        }
                    }
                    else
                    {
                        CMainControl.AddReportLog("_____________________ Shortcut is in list _______________", 1);
                        foreach (CXmlShortcut.GroupModel group in CMainControl.Mc._XmlShortcut.GroupList)
                        {
                            CXmlShortcut.ShortcutModel sh = group.ShortcutList.FirstOrDefault(d => d.Id == iShortcutId);
                            if (sh != null)
                            {
                                if (iType == 4)
                                {
                                    CMainControl.AddReportLog("_____________________ StopDelay _______________", 1);
                                    activeSh.StopDelay();
                                }
                                else if (iType == 3)
                                {
                                    activeSh.StopThread();
                                    lock (k_Lock_m_listShortcut)
                                    {
                                        m_listShortcut.Remove(activeSh);
                                    }
                                }
                                break;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                CMainControl.AddExceptionLog("NewShortcut - " + ex.Message, 1);
            }
        }

        /// <summary>
        /// Runs on the shortcut's own thread and can wait here while NewShortcut holds the lock.
        /// </summary>
        private void ActiveSh_m_evtEndOfThread(CShortcut sh)
        {
            lock (k_Lock_m_listShortcut)
            {
                m_listShortcut.Remove(sh);
            }
        }
    }
}
