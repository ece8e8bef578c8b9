/*
 * Manages the link to one recorder server and the channels it reports. Start creates a TCP client
 * and a 10-second timer that keeps sending an init request. A reply with subject 99 creates a
 * clsChannel for a card jumper and channel index that has a matching channel setting for this
 * server, stops the init timer and starts the Manage thread once. Replies with subject 31 pass
 * hook status to the matching channel. Packets raised by channels go back over the same TCP
 * client.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace AlbeRex
{
    class clsRecordServer
    {
        /// <summary>
        /// Must be set before Start; it is passed to the TCP client and matched against each
        /// channel setting's record server name.
        /// </summary>
        public string m_strRecordServerName;

        private BRIREVEL.clsTcpClient m_tcpClient;
        private bool m_bContiue = true;

        private List<clsChannel> m_listChannel = new List<clsChannel>();

        

        public void Start()
        {
            m_tcpClient = new BRIREVEL.clsTcpClient(m_strRecordServerName, 2001, "INIT_PASSWORD_PLACEHOLDER", false);
            m_tcpClient.m_eventReceived += M_tcpClient_m_eventReceived;
            clsMain.m_LogMng.AddReportLog("Start RecordeServer : " + m_strRecordServerName);
            // Init repeats every 10 seconds until the first channel is registered, so a server
            // that answers late is still picked up.
            m_timerInit.Interval = 10000;
            m_timerInit.Elapsed += TimerInit_Elapsed;
            m_timerInit.Start();
        }

        private void TimerInit_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            Init();
        }

        /// <summary>
        /// Clears the flag that ends Manage after its current sleep and stops every channel in a
        /// snapshot of the list.
        /// </summary>
        public void Stop()
        {
            m_bContiue = false;
            foreach (var item in m_listChannel.ToList())
            {
                item.Stop();
            }
        }

        System.Timers.Timer m_timerInit = new System.Timers.Timer();
        private System.Threading.Thread m_thJob;
        /// <summary>
        /// Builds a request packet for the recorder group with an empty data list and sends it only
        /// when the builder marks it valid. Replies arrive in M_tcpClient_m_eventReceived.
        /// </summary>
        private void Init()
        {
            LanriLio.CMsgPacket msgPacket = new LanriLio.CMsgPacket(
                clsMain.m_LogMng,
                LanriLio.CMsgPacket.eTypeProject.TF_CalCenter,
                LanriLio.CMsgPacket.eTypeProject.TF_CalCenter,
                clsMain.m_XmlGroupSubject.GroupList,
                LanriLio.CTFConst.m_GroupCode_NorvivexRecorder,
                99,
                0xFE,
                0xFE,
                true,
                new List<LanriLio.CDataStructure>(),
                true);
            if (msgPacket.m_bValid)
            {
                m_tcpClient.SendMsg(msgPacket.m_TextPacket);
            }
        }

        /// <summary>
        /// Every 2 seconds starts each channel whose m_bIsStarted is false, so a channel that no
        /// longer reports started is started again. The loop rereads Count on each pass, so it
        /// picks up channels added by the receive handler.
        /// </summary>
        private void Manage()
        {
            while (m_bContiue)
            {
                for (int i = 0; i < m_listChannel.Count; i++)
                {
                    if (!m_listChannel[i].m_bIsStarted)
                    {
                        m_listChannel[i].Start();
                    }
                }

                System.Threading.Thread.Sleep(2000);
            }
        }

        /// <summary>
        /// Parses each incoming message and logs invalid ones. Subject 99 registers channels and
        /// subject 31 carries hook status; other subjects are ignored.
        /// </summary>
        private void M_tcpClient_m_eventReceived(string strMsg)
        {
            LanriLio.CMsgPacket msgPacket = new LanriLio.CMsgPacket(
                clsMain.m_LogMng,
                LanriLio.CMsgPacket.eTypeProject.Empty,
                LanriLio.CMsgPacket.eTypeProject.Empty,
                clsMain.m_XmlGroupSubject.GroupList,
                strMsg,
                true);

            if(msgPacket.m_bValid)
            {
                if(msgPacket.m_Subject.Code == 99)
                {
                    // A channel is identified by card jumper, channel index and job name, compared
                    // case-insensitively against the first data item, so a repeated reply for an
                    // existing channel adds nothing.
                    clsChannel channel = m_listChannel.FirstOrDefault(d =>
                        d.m_lCardJumper == (ulong)msgPacket.m_iCardJumper &&
                        d.m_iChannelIndex == (int)msgPacket.m_iIndexValue &&
                        d.m_strJobName.ToLower() == msgPacket.m_listData[0].m_strValueName.ToLower());
                    if (channel == null)
                    {
                        clsSetting_TFGeneralSetting.clsChannelSetting channelSetting =
                            clsMain.m_generalSetting.m_listChannelSetting.FirstOrDefault(d =>
                            d.m_strRecordServerName == m_strRecordServerName &&
                            d.m_lCardJumper == (ulong)msgPacket.m_iCardJumper &&
                            d.m_iChannelIndex == (int)msgPacket.m_iIndexValue
                            );
                        // A reply for a jumper and index with no setting on this server is
                        // ignored, and the init timer keeps running.
                        if(channelSetting != null)
                        {
                            channel = new clsChannel(channelSetting.m_strChannelTF_Id, (ulong)msgPacket.m_iCardJumper, (int)msgPacket.m_iIndexValue, msgPacket.m_listData[0].m_strValueName);
                            m_listChannel.Add(channel);
                            channel.m_evtSendPacket += Ch_m_evtSendPacket;
                            // The first registered channel stops the init requests, so channels
                            // can be added later only by replies that arrive without a new
                            // request.
                            m_timerInit.Stop();
                            if (m_thJob == null)
                            {
                                m_thJob = new System.Threading.Thread(Manage);
                                m_thJob.Start();
                            }
                        }                        
                    }
                    
                }
                else if (msgPacket.m_Subject.Code == 31)
                {
                    clsChannel channel = m_listChannel.FirstOrDefault(d =>
                        d.m_lCardJumper == (ulong)msgPacket.m_iCardJumper &&
                        d.m_iChannelIndex == (int)msgPacket.m_iIndexValue);
                    if (channel != null)
                    {
                        // Passes true when the first data value differs from the on code, e.g. any
                        // other number or text. A hook reply matches by jumper and index only, not
                        // by job name, so the first such channel in the list receives it.
                        channel.SetHookStatus(msgPacket.m_listData[0].m_strValue != ((int)LanriLio.CTFConst.emIvrHookDataValue.on).ToString());
                    }
                    
                }
            }
            else
            {
                clsMain.m_LogMng.AddErrorLog("Invalid packet, " + strMsg);
            }
        }
        /// <summary>
        /// Forwards channel packets unchanged over this server's TCP client.
        /// </summary>
        private void Ch_m_evtSendPacket(string strPacket)
        {
            m_tcpClient.SendMsg(strPacket);
        }
    }
}
