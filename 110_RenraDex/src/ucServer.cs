using BRIREVEL;
using Generals.Models;
using LanriLio;
using NAudio.Wave;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using static LanriLio.CXmlStructure;

namespace RenraDex
{
    /// <summary>
    /// One recorder service: its cards (asked as JSON on the information port), the packet
    /// connection on the message port, and the log, message and packet panels. Packets from the
    /// service are handled on the UI thread through CPacketFunction.ReceiveFromService; commands
    /// of the card, channel and buffer tiles go out through CPacketFunction.SendToService.
    /// </summary>
    public class ucServer : UserControl
    {
        public List<ucCard> m_listCards = new List<ucCard>();
        public string m_strServer;
        public string m_strInstallPath = "";
        public clsTcpClient m_tcp;
        private clsTcpClient m_tcpInfo;
        private readonly int m_iMessagePort, m_iInfoPort;
        private readonly string m_strPassword;
        private readonly SubjectXmlDoc m_XmlGroupSubjects;
        private readonly FlowLayoutPanel pnlCards = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = false };
        private readonly Label lblStatus = new Label { Dock = DockStyle.Top, Height = 20 };
        public ucLogReport m_ucLog, m_ucMessage, m_ucPacket;
        private readonly frmReportedWindowManager m_frmReportedWindowManager = new frmReportedWindowManager();
        private frmShowConfig m_frmShowConfig, m_frmShowInformation;
        private WaveOutEvent m_waveOut;
        private string m_strCardsJson;

        public ucServer(SubjectXmlDoc groups, string strServer, int iMessagePort, int iInfoPort, string strPassword)
        {
            m_XmlGroupSubjects = groups;
            m_strServer = strServer;
            m_iMessagePort = iMessagePort;
            m_iInfoPort = iInfoPort;
            m_strPassword = strPassword;
            Dock = DockStyle.Fill;

            m_ucLog = new ucLogReport(ucLogReport.enumUCMode.eLog) { Dock = DockStyle.Fill };
            m_ucMessage = new ucLogReport(ucLogReport.enumUCMode.eMessage) { Dock = DockStyle.Fill };
            m_ucPacket = new ucLogReport(ucLogReport.enumUCMode.ePacket, groups) { Dock = DockStyle.Fill };
            TabControl tabLogs = new TabControl { Dock = DockStyle.Fill };
            foreach (var t in new[] { Tuple.Create("Log", m_ucLog), Tuple.Create("Message", m_ucMessage), Tuple.Create("Packet", m_ucPacket) })
            {
                TabPage page = new TabPage(t.Item1);
                page.Controls.Add(t.Item2);
                tabLogs.TabPages.Add(page);
            }
            SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal, SplitterDistance = 250 };
            split.Panel1.Controls.Add(pnlCards);
            split.Panel1.Controls.Add(lblStatus);
            split.Panel2.Controls.Add(tabLogs);
            Controls.Add(split);

            ContextMenuStrip cms = new ContextMenuStrip();
            cms.Items.Add("Config", null, (s, e) => ShowServiceConfig(frmShowConfig.eMode.eConfigMode));
            cms.Items.Add("Information", null, (s, e) => ShowServiceConfig(frmShowConfig.eMode.eInformationMode));
            cms.Items.Add("Refresh cards", null, (s, e) => AskCards());
            lblStatus.ContextMenuStrip = cms;
            pnlCards.ContextMenuStrip = cms;
            m_frmReportedWindowManager.Show();
        }

        /// <summary>
        /// Connects both ports; the service asks each client for its password first.
        /// </summary>
        public void Start()
        {
            m_tcp = new clsTcpClient(m_strServer, m_iMessagePort, m_strPassword);
            m_tcp.m_eventLog += s => m_ucLog.AddLog(frmMain.GetLogDate(DateTime.Now), "INFO", m_strServer, s);
            m_tcp.m_eventSent += s => m_ucPacket.AddPacketLog(frmMain.GetLogDate(DateTime.Now), "Client", "Service", false, s.TrimEnd());
            m_tcp.m_eventReceived += s => BeginInvoke(new Action(() => ReceiveLine(s)));
            m_tcpInfo = new clsTcpClient(m_strServer, m_iInfoPort, m_strPassword);
            m_tcpInfo.m_eventReceived += s => { if (s.StartsWith("Enter Password")) AskCards(); else if (s.Contains(">Info>")) BeginInvoke(new Action(() => LoadCards(s.Substring(s.IndexOf(">Info>") + 6)))); };
            lblStatus.Text = m_strServer + (m_tcp.Connected() ? " connected" : " not connected") + " (right click for the service menu)";
        }

        public void Stop()
        {
            foreach (ucCard c in m_listCards) c.Stop();
            m_tcp?.Disconnect();
            m_tcpInfo?.Disconnect();
            m_frmReportedWindowManager.Close();
        }

        private void AskCards()
        {
            m_tcpInfo?.SendMsg("all");
        }

        /// <summary>
        /// Builds one card tile per device of the server's JSON and joins its events.
        /// </summary>
        public void LoadCards(string strJson)
        {
            // The service may answer twice (the password line counts as a request); tiles are
            // rebuilt only when the cards changed.
            if (strJson == m_strCardsJson) return;
            m_strCardsJson = strJson;
            JsonServerModel server = JsonConvert.DeserializeObject<JsonServerModel>(strJson);
            foreach (ucCard c in m_listCards) c.Stop();
            m_listCards.Clear();
            pnlCards.Controls.Clear();
            foreach (JsonDeviceModel device in server.DeviceList ?? new List<JsonDeviceModel>())
            {
                ucCard c = new ucCard(m_XmlGroupSubjects, device);
                c.m_eventDynamicCommand += (p, jumper, bInclude, bSend) => CPacketFunction.SendToService(this, c, m_tcp, p, bInclude, bSend);
                c.m_eventChannelDynamicCommand += (p, type, jumper, index, bInclude, bSend) => CPacketFunction.SendToService(c, GetChannel(c, type, index), m_tcp, p, bInclude, bSend);
                c.m_eventBufferDynamicCommand += (p, type, jumper, index, bInclude, bSend) => CPacketFunction.SendToService(c, GetBuffer(c, type, index), m_tcp, p, bInclude, bSend);
                c.m_eventReadConfigCard += (card, mode, subject, index) => AskConfig(subject, "Card", card.m_JsonCardModel.CardJumper_UInt64, index);
                c.m_eventReadConfigChannel += (card, ch, mode, subject) => AskConfig(subject, ch.m_strIndexName, ch.m_iCardJumper, ch.m_iChannelIndex);
                c.m_eventReadConfigBuffer += (card, buff, mode, subject) => AskConfig(subject, buff.m_strIndexName, buff.m_iCardJumper, buff.m_iBufferIndex);
                c.m_eventResetConfigCard += card => ResetConfig("Card", card.m_JsonCardModel.CardJumper_UInt64, -1);
                c.m_eventResetConfigChannel += (card, ch) => ResetConfig(ch.m_strIndexName, ch.m_iCardJumper, ch.m_iChannelIndex);
                c.m_eventResetConfigBuffer += (card, buff) => ResetConfig(buff.m_strIndexName, buff.m_iCardJumper, buff.m_iBufferIndex);
                c.m_eventGetUIIni += GetUIIni;
                c.m_eventTaskManagerStatusCard += (card, b) => TaskManagerStatus(card, b, "Card", -1);
                c.m_eventTaskManagerStatusChannel += (card, ch, b) => TaskManagerStatus(card, b, ch.m_strIndexName, ch.m_iChannelIndex);
                c.m_eventTaskManagerStatusBuffer += (card, buff, b) => TaskManagerStatus(card, b, buff.m_strIndexName, buff.m_iBufferIndex);
                string strCard = "Card " + CGeneral.ConvertToHex(device.CardJumper_UInt64);
                c.m_eventShowSignalReadVoiceChannel += (jumper, iJumper, index, bHasVox, iVox, type) => { var f = ShowSignal(2500 + iJumper * 100 + index, strCard + " Channel " + (index + 1), 128); if (bHasVox) f.Plotter.SetVoxLevel(iVox); };
                c.m_eventShowDCReadVoiceChannel += (jumper, iJumper, index, bHasHook, iHook) => { var f = ShowSignal(2500 + iJumper * 100 + index + 1064, strCard + " DC " + (index + 1), 128); if (bHasHook) f.Plotter.SetHookLevel(iHook); };
                c.m_eventShowSignalReadDataChannel += (jumper, iJumper, index, type) => ShowSignal(2500 + iJumper * 100 + index + 64, strCard + " DataChannel " + (index + 1), 128);
                c.m_eventShowSignalReadBuffer += (jumper, iJumper, index) => ShowSignal(2500 + iJumper * 100 + index + 2064, strCard + " RdBuffer " + index, 128);
                c.m_eventShowSignalBuffCard += (jumper, iJumper, iRd) => ShowSignal(2500 * iRd + iJumper, strCard + " Rd " + iRd, 4096);
                m_listCards.Add(c);
                pnlCards.Controls.Add(c);
            }
            m_ucLog.AddLog(frmMain.GetLogDate(DateTime.Now), "INFO", m_strServer, m_listCards.Count + " card(s)");
        }

        private frmShowSignal ShowSignal(int iPort, string strName, int iFrameSize)
        {
            frmShowSignal f = new frmShowSignal(m_strServer, iPort, strName, iFrameSize);
            f.Show();
            return f;
        }

        private static ucChannel GetChannel(ucCard c, ucChannel.EChannelType type, int index)
        {
            List<ucChannel> list = type == ucChannel.EChannelType.ReadVoiceChannel ? c.m_listReadVoiceChannels
                : type == ucChannel.EChannelType.ReadDataChannel ? c.m_listReadDataChannels
                : type == ucChannel.EChannelType.WriteVoiceChannel ? c.m_listWriteVoiceChannels : c.m_listWriteDataChannels;
            return list.FirstOrDefault(ch => ch.m_iChannelIndex == index);
        }

        private static ucBuffer GetBuffer(ucCard c, ucBuffer.EBufferType type, int index)
        {
            return (type == ucBuffer.EBufferType.ReadBuffer ? c.m_listReadBuffer : c.m_listWriteBuffer).FirstOrDefault(b => b.m_iBufferIndex == index);
        }

        /// <summary>
        /// Every line from the service is a text packet of the message schema.
        /// </summary>
        private void ReceiveLine(string strLine)
        {
            CMsgPacket packet = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.Service, m_XmlGroupSubjects.GroupList, strLine);
            if (packet.m_bValid)
                CPacketFunction.ReceiveFromService(this, this, m_tcp, packet, true);
            else
                m_ucLog.AddLog(frmMain.GetLogDate(DateTime.Now), "INFO", m_strServer, strLine);
        }

        private static int GroupCode(List<GroupModel> groups, SubjectModel subject)
        {
            return groups.First(g => g.SubjectList.Contains(subject)).Code.Value;
        }

        /// <summary>
        /// Asks the service for one subject, or with no subject for every subject of the index that
        /// the service answers.
        /// </summary>
        private void AskConfig(SubjectModel subject, string strIndexName, ulong iCardJumper, int iIndex)
        {
            IEnumerable<SubjectModel> subjects = subject != null ? new[] { subject }
                : m_XmlGroupSubjects.GroupList.SelectMany(g => g.SubjectList).Where(s => s.Index.Name == strIndexName && s.ServiceReceiveFunctionsList.Any(f => f.Name == "Client_to_Service_Question"));
            foreach (SubjectModel s in subjects.ToList())
            {
                CMsgPacket p = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient, m_XmlGroupSubjects.GroupList,
                    GroupCode(m_XmlGroupSubjects.GroupList, s), s.Code, iCardJumper, iIndex, true, new List<CDataStructure>(), false);
                m_tcp.SendMsg(p.m_TextPacket);
            }
        }

        /// <summary>
        /// Sends the default value of every item of each subject of the index that the service
        /// keeps in its config file.
        /// </summary>
        private void ResetConfig(string strIndexName, ulong iCardJumper, int iIndex)
        {
            foreach (GroupModel g in m_XmlGroupSubjects.GroupList)
                foreach (SubjectModel s in g.SubjectList.Where(s => s.Index.Name == strIndexName && s.ServiceReceiveFunctionsList.Any(f => f.Name == "Client_to_Service_NonQuestion" && f.ToConfigFileByService)))
                {
                    List<CDataStructure> list = s.DataList.Select(d => new CDataStructure(d.Name, d.DefaultValue ?? "", "")).ToList();
                    m_tcp.SendMsg(new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient, m_XmlGroupSubjects.GroupList, g.Code.Value, s.Code, iCardJumper, iIndex, false, list, true).m_TextPacket);
                }
        }

        /// <summary>
        /// Asks every subject marked Get_Ui_All_ini, the card's own ones for it and the others for
        /// all of its channels or buffers at once (index 254).
        /// </summary>
        private void GetUIIni(ucCard c)
        {
            AskCard(c, s => s.ClientSendQuestionFunctionsList != null && s.ClientSendQuestionFunctionsList.Any(f => f.Name == "Get_Ui_All_ini"), null, 254);
        }

        /// <summary>
        /// An opened task manager asks the subjects that it shows (those the client receives with
        /// a TaskManager function), for the card or for one channel or buffer.
        /// </summary>
        private void TaskManagerStatus(ucCard c, bool bStatus, string strIndexName, int iIndex)
        {
            if (bStatus)
                AskCard(c, s => s.ClientReceiveNonQuestionFunctionsList != null && s.ClientReceiveNonQuestionFunctionsList.Any(f => f.Name == "TaskManager"), strIndexName, iIndex);
        }

        private void AskCard(ucCard c, Func<SubjectModel, bool> match, string strIndexName, int iIndex)
        {
            foreach (GroupModel g in m_XmlGroupSubjects.GroupList)
                foreach (SubjectModel s in g.SubjectList.Where(s => match(s) && (strIndexName == null ? s.Index.Name != "Service" : s.Index.Name == strIndexName)))
                {
                    CMsgPacket p = new CMsgPacket(null, CMsgPacket.eTypeProject.HwClient, CMsgPacket.eTypeProject.HwClient, m_XmlGroupSubjects.GroupList,
                        g.Code.Value, s.Code, c.m_JsonCardModel.CardJumper_UInt64, s.Index.Name == "Card" ? -1 : iIndex, true, new List<CDataStructure>(), false);
                    CPacketFunction.SendToService(s.Index.Name == "Card" ? (Control)this : c, c, m_tcp, p, false, true);
                }
        }

        private void ShowServiceConfig(frmShowConfig.eMode mode)
        {
            frmShowConfig f = new frmShowConfig(m_XmlGroupSubjects, "Service", this, mode);
            f.m_evtRefresh += (subject, iCard, iIndex) => AskConfig(subject, "Service", iCard, iIndex);
            f.m_evtReset += () => ResetConfig("Service", ulong.MaxValue, -1);
            if (mode == frmShowConfig.eMode.eConfigMode) m_frmShowConfig = f; else m_frmShowInformation = f;
            f.Show();
        }

        internal ucCard GetCard(ulong iCardJumper)
        {
            return m_listCards.FirstOrDefault(c => c.m_JsonCardModel.CardJumper_UInt64 == iCardJumper);
        }

        /// <summary>
        /// The channel or buffer control that an index name and value of a card stand for; the
        /// card itself for "Card".
        /// </summary>
        private Control GetIndexControl(ulong iCardJumper, string strIndexName, int iIndex)
        {
            ucCard c = GetCard(iCardJumper);
            if (c == null) return null;
            switch (strIndexName)
            {
                case "Card": return c;
                case "Channel": return GetChannel(c, ucChannel.EChannelType.ReadVoiceChannel, iIndex);
                case "ReadDataChannel": return GetChannel(c, ucChannel.EChannelType.ReadDataChannel, iIndex);
                case "WriteVoiceChannel": return GetChannel(c, ucChannel.EChannelType.WriteVoiceChannel, iIndex);
                case "WriteDataChannel": return GetChannel(c, ucChannel.EChannelType.WriteDataChannel, iIndex);
                case "RdBuffer": return GetBuffer(c, ucBuffer.EBufferType.ReadBuffer, iIndex);
                case "WrBuffer": return GetBuffer(c, ucBuffer.EBufferType.WriteBuffer, iIndex);
                default: return null;
            }
        }

        public void ReceiveConfigInfoFromServer(CMsgPacket packet, string strTime, frmShowConfig.eMode mode)
        {
            frmShowConfig f = mode == frmShowConfig.eMode.eConfigMode ? m_frmShowConfig : m_frmShowInformation;
            if (f != null && !f.IsDisposed) f.Update(packet);
            Control c = GetIndexControl(packet.m_iCardJumper, packet.m_Subject.Index.Name, packet.m_iIndexValue);
            if (c is ucCard) ((ucCard)c).UpdateConfigWindow(packet, mode);
            else if (c is ucChannel) ((ucChannel)c).UpdateConfigWindow(packet, mode);
            else if (c is ucBuffer) ((ucBuffer)c).UpdateConfigWindow(packet, mode);
        }

        public void TaskManager(CMsgPacket packet, string strTime)
        {
            Control c = GetIndexControl(packet.m_iCardJumper, packet.m_Subject.Index.Name, packet.m_iIndexValue);
            if (c is ucCard) ((ucCard)c).TaskManager(packet.m_Subject.Name, packet);
            else if (c is ucChannel) ((ucChannel)c).TaskManager(packet);
            else if (c is ucBuffer) ((ucBuffer)c).TaskManager(packet);
        }

        public void ManageMessageUI(CMsgPacket packet, string strDate)
        {
            m_ucMessage.AddMessage(strDate, packet.m_Subject.Name, packet.m_TextPacket);
        }

        public void ManageFilteringMessage(CMsgPacket packet, string strDate)
        {
            m_ucPacket.AddPacketLog(strDate, "Service", "Client", false, packet.m_TextPacket);
        }

        public void ShowReportedWindow(CMsgPacket packet)
        {
            m_frmReportedWindowManager.AddWindow(m_strServer, packet);
        }

        public void SetUIPng(ulong iCardJumper, int iIndex, string strSubjectName, string strIndexName, string strDataName, string strDataValue)
        {
            Control c = GetIndexControl(iCardJumper, strIndexName, iIndex);
            if (c is ucCard) ((ucCard)c).SetUIPng(strSubjectName, strDataName, strDataValue);
            else if (c is ucChannel) ((ucChannel)c).SetUIPng(strSubjectName, strDataName, strDataValue);
            else if (c is ucBuffer) ((ucBuffer)c).SetUIPng(strSubjectName, strDataName, strDataValue);
        }

        public void SetLed(ulong iCardJumper, int iIndex, int iValue)
        {
            ucCard c = GetCard(iCardJumper);
            if (c != null) GetChannel(c, ucChannel.EChannelType.ReadVoiceChannel, iIndex)?.SetLedCommand(iValue);
        }

        public void SetVoxLevelFromConfigFile(ulong iCardJumper, int iIndex, int iValue)
        {
            ucChannel ch = GetIndexControl(iCardJumper, "Channel", iIndex) as ucChannel;
            if (ch != null) ch.m_iVoxLevel = iValue;
        }

        public void SetHookLevelFromConfigFile(ulong iCardJumper, int iIndex, int iValue)
        {
            ucChannel ch = GetIndexControl(iCardJumper, "Channel", iIndex) as ucChannel;
            if (ch != null) ch.m_iHookLevel = iValue;
        }

        public void SetInstallPath(string strPath)
        {
            m_strInstallPath = strPath;
        }

        /// <summary>
        /// Plays the recording of a channel that asked with OnlinePlay: what the service has written so
        /// far to Dump\<name>.wav under its install path. An answer the channel did not ask for (as after
        /// a Save Start), or an empty name (the channel does not record), plays nothing.
        /// </summary>
        public void OnlinePlay(ulong iCardJumper, int iIndex, string strFileName)
        {
            ucChannel ch = GetIndexControl(iCardJumper, "Channel", iIndex) as ucChannel;
            if (ch == null || !ch.m_bOnlinePlay) return;
            ch.m_bOnlinePlay = false;
            if (strFileName == "") return;
            try
            {
                byte[] wav;
                using (var f = new FileStream(Path.Combine(m_strInstallPath, "Dump", strFileName + ".wav"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    wav = new BinaryReader(f).ReadBytes((int)f.Length);
                // A recording still being written has open sizes in its 44-byte header, more data than
                // is there: they are closed at what is written so far.
                if (BitConverter.ToUInt32(wav, 40) > wav.Length - 44)
                {
                    BitConverter.GetBytes(wav.Length - 8).CopyTo(wav, 4);
                    BitConverter.GetBytes(wav.Length - 44).CopyTo(wav, 40);
                }
                m_waveOut?.Dispose();
                m_waveOut = new WaveOutEvent();
                m_waveOut.Init(WaveFormatConversionStream.CreatePcmStream(new WaveFileReader(new MemoryStream(wav))));
                m_waveOut.Play();
            }
            catch (Exception ex)
            {
                m_ucLog.AddLog(frmMain.GetLogDate(DateTime.Now), "ERROR", m_strServer, "Online play " + strFileName + ": " + ex.Message);
            }
        }
    }
}
