/*
 * Shows one card as a WinForms control: a picture that can be selected, a Channels tab and a
 * Buffers tab filled with ucChannel and ucBuffer children built from the JsonDeviceModel, and a
 * context menu built from the card subjects in the XML subject document. Children raise events
 * that this control passes up through its own events, adding the card jumper, so a host form
 * handles all devices through one card-level interface. Commands picked from the menu or sent by
 * children become CMsgPacket objects; when an "All" check box is ticked the packet is rebuilt with
 * 254 as its eighth constructor argument. Replies come back through UpdateConfigWindow,
 * TaskManager and SetUIPng, which route them to the open windows, the menu check marks and the
 * picture strip. Stop closes the windows this card opened and stops every child.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Generals.Models;
using GraphLib;
using MSILog;
using LanriLio;
using static LanriLio.CXmlStructure;
using Newtonsoft.Json;
using System.IO;
using System.Drawing;
using Network;
using DataTable = System.Data.DataTable;
using Control = System.Windows.Forms.Control;
using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
using UserControl = System.Windows.Forms.UserControl;
using Panel = System.Windows.Forms.Panel;

namespace RenraDex
{
    public partial class ucCard : UserControl
    {
        /// <summary>
        /// Open data-entry dialogs. Subject_Click adds each one before showing it so
        /// UpdateConfigWindow can push replies into it, and F_m_evtClose removes it when the dialog
        /// closes.
        /// </summary>
        private List<frmGetDataList> m_listFrmGetData = new List<frmGetDataList>();
        /// <summary>
        /// Latest "Information" window. Each click on that menu item creates a new window and
        /// overwrites this field, so Stop and UpdateConfigWindow reach only the most recent one.
        /// </summary>
        private frmShowConfig m_frmShowInformation = null;
        /// <summary>
        /// Latest "Config" window, replaced on every click just like the information window; null
        /// until the menu item is first used.
        /// </summary>
        private frmShowConfig m_frmShowConfig = null;
        /// <summary>
        /// Latest task manager window; TaskManager forwards rows to it and Stop closes it.
        /// </summary>
        private frmTaskManager m_frmTaskManager = null;
        /// <summary>
        /// Horizontal step in pixels between neighbouring channels and between neighbouring buffers
        /// in a row.
        /// </summary>
        private const int m_iX = 24;
        private const int m_iY = 24;
        /// <summary>
        /// Subject definitions shared with every child control and used to build the context menu
        /// and all outgoing packets.
        /// </summary>
        public CXmlStructure.SubjectXmlDoc m_XmlGroupSubjects;
       


        /// <summary>
        /// Running x position for the next channel. It is shared by all four channel loaders and
        /// never reset, so read voice, read data, write voice and write data channels are laid out
        /// one after another in a single row.
        /// </summary>
        private int m_iCurrentChannelX = 0;
        /// <summary>
        /// Device description the card was built from; supplies the channel counts, the buffer
        /// lists and the card jumper used to address packets and events.
        /// </summary>
        public JsonDeviceModel m_JsonCardModel = new JsonDeviceModel();
        /// <summary>
        /// The four channel lists are kept separate so selection, visibility and the "All" check
        /// boxes can act on one kind of channel at a time.
        /// </summary>
        public List<ucChannel> m_listReadVoiceChannels = new List<ucChannel>();
        public List<ucChannel> m_listReadDataChannels = new List<ucChannel>();
        public List<ucChannel> m_listWriteVoiceChannels = new List<ucChannel>();
        public List<ucChannel> m_listWriteDataChannels = new List<ucChannel>();
        /// <summary>
        /// Buffers in the order they were loaded from the JSON lists; selection matches them by
        /// m_iBufferIndex, not by list position.
        /// </summary>
        public List<ucBuffer> m_listReadBuffer = new List<ucBuffer>();
        public List<ucBuffer> m_listWriteBuffer = new List<ucBuffer>();
    
        /// <summary>
        /// Pictures currently shown in pnlPngUI, at most one per subject name and data name pair,
        /// with the name in Name and the data name in Tag.
        /// </summary>
        public List<PictureBox> m_listPng = new List<PictureBox>();


        /// <summary>
        /// True while the card is marked selected; SetSelect also recolours the picture, but a
        /// mouse click only flips this flag.
        /// </summary>
        public bool m_bSelected = false;



        /// <summary>
        /// Keeps the subject document and device model, then builds the children only when a model
        /// was given. The channel loaders must run in this order because they share
        /// m_iCurrentChannelX: with 8 read voice and 4 read data channels, read voice channels sit
        /// at x 0 to 168 and read data channels start at 192. Only read voice channels start
        /// visible; the "+" label reveals the rest.
        /// </summary>
        public ucCard(CXmlStructure.SubjectXmlDoc groups, JsonDeviceModel card)
        {
            InitializeComponent();

     
          


            m_XmlGroupSubjects = groups;
            m_JsonCardModel = card;
            if (m_JsonCardModel != null)
            {       
                lblReadChannel.Visible = true;
                lblReadChannel.Location = new Point(20, 0);
                LoadReadVoiceChannels(true);
                LoadReadDataChannels(false);
                LoadWriteVoiceChannels(false);
                LoadWriteDataChannels(false);
                LoadReadBuffer(true);
                LoadWriteBuffer(true);
            }
        }
        /// <summary>
        /// Passes the task manager window's status change up to the host together with this card.
        /// </summary>
        private void M_frmTaskManager_m_evtTaskManagerStatus(bool bStatus)
        {
            m_eventTaskManagerStatusCard?.Invoke(this, bStatus);
        }
        /// <summary>
        /// The finalizer runs the same shutdown as an explicit Stop call.
        /// </summary>
        ~ucCard()
        {
            Stop();
        }

        /// <summary>
        /// Closes whichever of the three windows has been opened, then calls Stop on every channel
        /// and buffer in all six lists. Empty lists are simply skipped.
        /// </summary>
        public void Stop()
        {
            if (m_frmShowInformation!=null)
                m_frmShowInformation.Close();
            if (m_frmShowConfig!=null)
            m_frmShowConfig.Close();
            if (m_frmTaskManager!=null)
            m_frmTaskManager.Close();
            foreach (ucChannel ch in m_listReadVoiceChannels)
            {
                ch.Stop();
            }
            foreach (ucChannel ch in m_listReadDataChannels)
            {
                ch.Stop();
            }
            foreach (ucChannel ch in m_listWriteVoiceChannels)
            {
                ch.Stop();
            }
            foreach (ucChannel ch in m_listWriteDataChannels)
            {
                ch.Stop();
            }
            foreach (ucBuffer buff in m_listReadBuffer)
            {
                buff.Stop();
            }
            foreach (ucBuffer buff in m_listWriteBuffer)
            {
                buff.Stop();
            }
        }
        /// <summary>
        /// The six getters below let the host read the "All" check boxes, which also decide in the
        /// dynamic-command handlers whether a packet is rebuilt.
        /// </summary>
        public bool GetAllRdVoiceChannelCheckBoxState()
        {
            return this.chBoxAllReadVoiceChannel.Checked;
      
        }
        public bool GetAllRdDataChannelCheckBoxState()
        {
            return this.chBoxAllReadDataChannel.Checked;
        }
        public bool GetAllRdBufferCheckBoxState()
        {
            return this.chBoxAllReadBuffer.Checked;
        }
        public bool GetAllWrVoiceChannelCheckBoxState()
        {
            return this.chBoxAllWriteVoiceChannel.Checked;
        }
        
        public bool GetAllWrDataChannelCheckBoxState()
        {
            return this.chBoxAllWriteDataChannel.Checked;
        }
        public bool GetAllWrBufferCheckBoxState()
        {
            return this.chBoxAllWriteBuffer.Checked;
        }



        /// <summary>
        /// Forwards a reset request from the Config window to the host with this card as sender.
        /// </summary>
        private void M_frmShowConfig_m_evtReset()
        {
            m_eventResetConfigCard(this);
        }

        /// <summary>
        /// Forwards a refresh from the Config window in config mode; the card number from the
        /// window is dropped and this card is passed instead.
        /// </summary>
        private void M_frmShowConfig_m_evtRefresh(SubjectModel subject, ulong iCard, int iIndex)
        {
            m_eventReadConfigCard?.Invoke(this, frmShowConfig.eMode.eConfigMode, subject, iIndex);
        }
        /// <summary>
        /// Same forwarding for the Information window, tagged with information mode so replies
        /// return to that window through UpdateConfigWindow.
        /// </summary>
        private void M_frmShowInformation_m_evtRefresh(SubjectModel subject, ulong iCard, int iIndex)
        {
            m_eventReadConfigCard?.Invoke(this, frmShowConfig.eMode.eInformationMode, subject, iIndex);
        }
        /// <summary>
        /// Counts "voice" entries in ReadBuffChList up to and including iBufferIndex, then
        /// subtracts one, giving a zero-based position among voice buffers. Example: modes voice,
        /// data, voice, voice with iBufferIndex 2 counts entries 0 and 2, so it returns 1. If the
        /// entry at iBufferIndex is not voice the loop runs to the end and returns the total voice
        /// count minus one; with no voice entries it returns -1.
        /// </summary>
        public int GetReadVoiceChannelIndexFromBuffer(int iBufferIndex)
        {
            int iResult = 0;
            for (int i = 0; i < m_JsonCardModel.ReadBuffChList.Count; i++)
            {
                if (m_JsonCardModel.ReadBuffChList[i].RealMapChannelMode.ToLower() == "voice")
                {
                    iResult++;
                    if (i == iBufferIndex)
                        break;
                }
            }
            return iResult = iResult - 1;
        }
        /// <summary>
        /// Reads the mapped channel id straight from the buffer entry; iBufferIndex must be a valid
        /// position in ReadBuffChList.
        /// </summary>
        public int GetReadDataChannelIndexFromBuffer(int iBufferIndex)
        {
            return m_JsonCardModel.ReadBuffChList[iBufferIndex].RealMapChannelId;
        }
        /// <summary>
        /// Counts "voice" entries in WriteBuffChannelList up to and including iBufferIndex, with no
        /// subtraction, so the result is one-based, unlike the read version. Example: voice, data,
        /// voice with iBufferIndex 2 returns 2. A non-voice entry at iBufferIndex lets the count
        /// run to the end of the list.
        /// </summary>
        public int GetWriteVoiceChannelIndexFromBuffer(int iBufferIndex)
        {
            int iResult = 0;
            for (int i = 0; i < m_JsonCardModel.WriteBuffChannelList.Count; i++)
            {
                if (m_JsonCardModel.WriteBuffChannelList[i].RealMapChannelMode.ToLower() == "voice")
                {
                    iResult++;
                    if (i == iBufferIndex)
                        break;
                }
            }
            return iResult;
        }
        /// <summary>
        /// Same counting for "data" entries in the write buffer list, also one-based: data, voice,
        /// data with iBufferIndex 2 returns 2.
        /// </summary>
        public int GetWriteDataChannelIndexFromBuffer(int iBufferIndex)
        {
            int iResult = 0;
            for (int i = 0; i < m_JsonCardModel.WriteBuffChannelList.Count; i++)
            {
                if (m_JsonCardModel.WriteBuffChannelList[i].RealMapChannelMode.ToLower() == "data")
                {
                    iResult++;
                    if (i == iBufferIndex)
                        break;
                }
            }
            return iResult;
        }
        /// <summary>
        /// Sets the selection flag and shows it as a lime green background behind the card picture,
        /// or a transparent one when cleared.
        /// </summary>
        public void SetSelect(bool bSelected)
        {
            m_bSelected = bSelected;
            if (m_bSelected)
            {
                pictureBox1.BackColor = System.Drawing.Color.LimeGreen;
            }
            else
            {
                pictureBox1.BackColor = System.Drawing.Color.Transparent;
            }
        }
        /// <summary>
        /// The three visibility helpers below serve the "+"/"-" toggle; read voice channels have no
        /// helper and always stay visible.
        /// </summary>
        private void SetVisibleReadDataChannel(bool bVisible)
        {
            foreach (ucChannel ch in m_listReadDataChannels)
            {
                ch.Visible = bVisible;
            }
        }
        private void SetVisibleWriteDataChannel(bool bVisible)
        {
            foreach (ucChannel ch in m_listWriteDataChannels)
            {
                ch.Visible = bVisible;
            }
        }
        private void SetVisibleWriteVoiceChannel(bool bVisible)
        {
            foreach (ucChannel ch in m_listWriteVoiceChannels)
            {
                ch.Visible = bVisible;
            }
        }
        /// <summary>
        /// Builds one read voice channel per ReadVoiceChannelCount, taking each channel type from
        /// the first entries of ReadChannelList. Nothing is built when ReadChannelList is empty,
        /// even if the count is positive. Read voice channels are the only ones wired to ShowDC.
        /// </summary>
        private void LoadReadVoiceChannels(bool bVisible)
        {

            // Clearing the list does not remove controls already in pnlChannel, and
            // m_iCurrentChannelX keeps growing, so a second call adds a fresh set after the
            // existing ones.
            m_listReadVoiceChannels.Clear();
            int iY = 0;
            if (m_JsonCardModel.ReadChannelList.Count > 0)
            {
                for (int i = 0; i < m_JsonCardModel.ReadVoiceChannelCount; i++)
                {
                    ucChannel ch = new ucChannel(m_XmlGroupSubjects, m_JsonCardModel.CardJumper_UInt64,i, ucChannel.EChannelType.ReadVoiceChannel, m_JsonCardModel.ReadChannelList[i].ChannelType, 0, 0);
                    ch.m_eventDynamicCommand += new ucChannel.DynamicCommandEventDelegate(Ch_m_eventDynamicCommand);
                    ch.m_eventSelectChannel += new ucChannel.SelectChannelEventDelagate(Ch_m_eventSelectChannel);
                    ch.m_eventShowSignal += new ucChannel.ShowSignalEventDelagate(Ch_m_eventShowSignal);
                    ch.m_eventShowDC += new ucChannel.ShowDCEventDelegate(Ch_m_eventShowDC);
                    ch.m_eventReadConfigChannel += new ucChannel.ReadConfigChannelEventDelegate(Ch_m_eventReadConfigChannel);
                    ch.m_eventResetConfigChannel += new ucChannel.ResetConfigChannelEventDelegate(Ch_m_eventResetConfigChannel);
                    ch.m_eventTaskManagerStatusChannel += new ucChannel.TaskManagerStausEventDelegate(Ch_m_eventTaskManagerStatusChannel);
                    ch.Location = new System.Drawing.Point(m_iCurrentChannelX, iY);
                    ch.Visible = bVisible;
                    // Each channel moves the shared x position on by 24 pixels; all channels stay
                    // on row 0.
                    m_iCurrentChannelX = m_iCurrentChannelX + m_iX;
                    pnlChannel.Controls.Add(ch);
                    m_listReadVoiceChannels.Add(ch);
                }
            }
        }

        /// <summary>
        /// ReadChannelList holds voice entries first and data entries after them, so data channel i
        /// reads its type at i + ReadVoiceChannelCount. Example: with 8 voice channels, data
        /// channel 0 uses entry 8. The guard skips data channels when the list has no entries
        /// beyond the voice ones.
        /// </summary>
        private void LoadReadDataChannels(bool bVisible)
        {
            m_listReadDataChannels.Clear();
            int iY = 0;
            if (m_JsonCardModel.ReadChannelList.Count> m_JsonCardModel.ReadVoiceChannelCount)
            {
                for (int i = 0; i < m_JsonCardModel.ReadDataChannelCount; i++)
                {
                    // The channel index passed to the child starts at 0 again, so read voice and
                    // read data channels can share index values and are told apart by their
                    // EChannelType.
                    ucChannel ch = new ucChannel(m_XmlGroupSubjects, m_JsonCardModel.CardJumper_UInt64,i, ucChannel.EChannelType.ReadDataChannel, m_JsonCardModel.ReadChannelList[i + m_JsonCardModel.ReadVoiceChannelCount].ChannelType, 0, 0);
                    ch.m_eventDynamicCommand += new ucChannel.DynamicCommandEventDelegate(Ch_m_eventDynamicCommand);
                    ch.m_eventSelectChannel += new ucChannel.SelectChannelEventDelagate(Ch_m_eventSelectChannel);
                    ch.m_eventShowSignal += new ucChannel.ShowSignalEventDelagate(Ch_m_eventShowSignal);
                    ch.m_eventReadConfigChannel += new ucChannel.ReadConfigChannelEventDelegate(Ch_m_eventReadConfigChannel);
                    ch.m_eventResetConfigChannel += new ucChannel.ResetConfigChannelEventDelegate(Ch_m_eventResetConfigChannel);
                    ch.m_eventTaskManagerStatusChannel += new ucChannel.TaskManagerStausEventDelegate(Ch_m_eventTaskManagerStatusChannel);
                    ch.Location = new System.Drawing.Point(m_iCurrentChannelX, iY);
                    ch.Visible = bVisible;
                    m_iCurrentChannelX = m_iCurrentChannelX + m_iX;
                    pnlChannel.Controls.Add(ch);
                    m_listReadDataChannels.Add(ch);
                }
            }
        }
        /// <summary>
        /// Write voice channels take their types from the start of WriteChannelList and get neither
        /// ShowSignal nor ShowDC handlers.
        /// </summary>
        private void LoadWriteVoiceChannels(bool bVisible)
        {
            m_listWriteVoiceChannels.Clear();
            int iY = 0;
            if (m_JsonCardModel.WriteChannelList.Count > 0)
            {
                for (int i = 0; i < m_JsonCardModel.WriteVoiceChannelCount; i++)
                {

                    ucChannel ch = new ucChannel(m_XmlGroupSubjects, m_JsonCardModel.CardJumper_UInt64,i, ucChannel.EChannelType.WriteVoiceChannel, m_JsonCardModel.WriteChannelList[i].ChannelType, 0, 0);
                    ch.m_eventDynamicCommand += new ucChannel.DynamicCommandEventDelegate(Ch_m_eventDynamicCommand);
                    ch.m_eventSelectChannel += new ucChannel.SelectChannelEventDelagate(Ch_m_eventSelectChannel);
                    ch.m_eventReadConfigChannel += new ucChannel.ReadConfigChannelEventDelegate(Ch_m_eventReadConfigChannel);
                    ch.m_eventResetConfigChannel += new ucChannel.ResetConfigChannelEventDelegate(Ch_m_eventResetConfigChannel);
                    ch.m_eventTaskManagerStatusChannel += new ucChannel.TaskManagerStausEventDelegate(Ch_m_eventTaskManagerStatusChannel);
                    ch.Location = new System.Drawing.Point(m_iCurrentChannelX, iY);
                    ch.Visible = bVisible;
                    m_iCurrentChannelX = m_iCurrentChannelX + m_iX;
                    pnlChannel.Controls.Add(ch);
                    m_listWriteVoiceChannels.Add(ch);
                }
            }

        }

        /// <summary>
        /// Write data channels read their types after the write voice entries, at i +
        /// WriteVoiceChannelCount, with the same guard as the read data loader.
        /// </summary>
        private void LoadWriteDataChannels(bool bVisible)
        {
            m_listWriteDataChannels.Clear();
            int iY = 0;
            if (m_JsonCardModel.WriteChannelList.Count > m_JsonCardModel.WriteVoiceChannelCount)
            {
                for (int i = 0; i < m_JsonCardModel.WriteDataChannelCount; i++)
                {
                   
                    ucChannel ch = new ucChannel(m_XmlGroupSubjects, m_JsonCardModel.CardJumper_UInt64,i, ucChannel.EChannelType.WriteDataChannel, m_JsonCardModel.WriteChannelList[i+m_JsonCardModel.WriteVoiceChannelCount].ChannelType, 0, 0);
                    ch.m_eventDynamicCommand += new ucChannel.DynamicCommandEventDelegate(Ch_m_eventDynamicCommand);
                    ch.m_eventSelectChannel += new ucChannel.SelectChannelEventDelagate(Ch_m_eventSelectChannel);
                    ch.m_eventReadConfigChannel += new ucChannel.ReadConfigChannelEventDelegate(Ch_m_eventReadConfigChannel);
                    ch.m_eventResetConfigChannel += new ucChannel.ResetConfigChannelEventDelegate(Ch_m_eventResetConfigChannel);
                    ch.m_eventTaskManagerStatusChannel += new ucChannel.TaskManagerStausEventDelegate(Ch_m_eventTaskManagerStatusChannel);
                    ch.Location = new System.Drawing.Point(m_iCurrentChannelX, iY);
                    ch.Visible = bVisible;
                    m_iCurrentChannelX = m_iCurrentChannelX + m_iX;
                    pnlChannel.Controls.Add(ch);
                    m_listWriteDataChannels.Add(ch);
                }
            }
        }

        /// <summary>
        /// Lays read buffers out in a grid of 32 per row, 24 pixels apart and 25 pixels between
        /// rows. Example: entry 70 wraps at 64 into the third row (y 50) and lands in column 6 (x
        /// 144). Each buffer gets its index from the entry's BufferIndex field and voice or data
        /// flags from a lower-cased mode compare; any other mode sets both flags false.
        /// </summary>
        private void LoadReadBuffer(bool bVisible)
        {

            int iX = 0;
            int iY = 0;
            m_listReadBuffer.Clear();
        
            for (int i = 0; i < m_JsonCardModel.ReadBuffChList.Count; i++)
            {
                // The wrap test runs before placement, so entry 32 is the first one on the second
                // row.
                if (i%32 ==0 && i!=0)
                {
                    iX = 0;
                    iY = iY + 25;
                }
                ucBuffer buff = new ucBuffer(m_XmlGroupSubjects, m_JsonCardModel.CardJumper_UInt64, m_JsonCardModel.ReadBuffChList[i].BufferIndex, ucBuffer.EBufferType.ReadBuffer, m_JsonCardModel.ReadBuffChList[i].RealMapChannelMode.ToLower() == "voice", m_JsonCardModel.ReadBuffChList[i].RealMapChannelMode.ToLower() == "data");
                buff.m_eventDynamicCommand += new ucBuffer.DynamicCommandEventDelegate(Buff_m_eventDynamicCommand);
                buff.m_eventSelectBuffer += new ucBuffer.SelectBufferEventDelagate(Buff_m_eventSelectBuffer);
                buff.m_eventShowSignal += new ucBuffer.ShowSignalEventDelagate(Buff_m_eventShowSignal);
                buff.m_eventReadConfigBuffer += new ucBuffer.ReadConfigBufferEventDelegate(Buff_m_eventReadConfigBuffer);
                buff.m_eventResetConfigBuffer += new ucBuffer.ResetConfigBufferEventDelegate(Buff_m_eventResetConfigBuffer);
                buff.m_eventTaskManagerStatusBuffer += new ucBuffer.TaskManagerStausEventDelegate(Buff_m_eventTaskManagerStatusBuffer);
                buff.Location = new System.Drawing.Point(iX, iY);
                buff.Visible = bVisible;
                iX = iX + m_iX;
                pnlReadBuffer.Controls.Add(buff);
                m_listReadBuffer.Add(buff);
              }
        }

        /// <summary>
        /// Same grid as the read buffers, but write buffers are not wired to ShowSignal.
        /// </summary>
        private void LoadWriteBuffer(bool bVisible)
        {
            int iX = 0;
            int iY = 0;
            m_listWriteBuffer.Clear();
            for (int i = 0; i < m_JsonCardModel.WriteBuffChannelList.Count; i++)
            {
                if (i%32 ==0 && i!=0)
                {
                    iX = 0;
                    iY = iY + 25;
                }
                ucBuffer buff = new ucBuffer(m_XmlGroupSubjects, m_JsonCardModel.CardJumper_UInt64,m_JsonCardModel.WriteBuffChannelList[i].BufferIndex, ucBuffer.EBufferType.WriteBuffer, m_JsonCardModel.WriteBuffChannelList[i].RealMapChannelMode.ToLower() == "voice", m_JsonCardModel.WriteBuffChannelList[i].RealMapChannelMode.ToLower() == "data");
                buff.m_eventDynamicCommand += new ucBuffer.DynamicCommandEventDelegate(Buff_m_eventDynamicCommand);
                buff.m_eventSelectBuffer += new ucBuffer.SelectBufferEventDelagate(Buff_m_eventSelectBuffer);
                buff.m_eventReadConfigBuffer += new ucBuffer.ReadConfigBufferEventDelegate(Buff_m_eventReadConfigBuffer);
                buff.m_eventResetConfigBuffer += new ucBuffer.ResetConfigBufferEventDelegate(Buff_m_eventResetConfigBuffer);
                buff.m_eventTaskManagerStatusBuffer += new ucBuffer.TaskManagerStausEventDelegate(Buff_m_eventTaskManagerStatusBuffer);
                buff.Location = new System.Drawing.Point(iX, iY);
                buff.Visible = bVisible;
                iX = iX + m_iX;
                pnlWriteBuffer.Controls.Add(buff);
                m_listWriteBuffer.Add(buff);
              }
        }
     

        /// <summary>
        /// Shows one picture per subject and data pair, chosen by value. The files live under
        /// CGeneral.GetTarget() + "png\subject\data\", and the first file whose name contains
        /// strDataValue is used. Calls from another thread are re-sent to the UI thread through
        /// Invoke. If the folder does not exist nothing changes.
        /// </summary>
        public void SetUIPng(string strSubjetName,string strDataName,string strDataValue)
        {
            if (this.InvokeRequired)
            {
                SetUIPngDelagate d = new SetUIPngDelagate(SetUIPng);
                this.Invoke(d, new object[] { strSubjetName, strDataName, strDataValue});
            }
            else
            {
                string strPath = CGeneral.GetTarget() + "png\\"+strSubjetName+"\\"+strDataName+"\\";
                if (Directory.Exists(strPath))
                {
                    // The panel is emptied and shrunk to 10 pixels wide so the loop below can
                    // rebuild it from m_listPng alone.
                    pnlPngUI.Controls.Clear();
                    // Removing the old picture for this pair first keeps at most one image per
                    // pair. When no file matches the new value, the pair's picture stays removed.
                    PictureBox pb = m_listPng.FirstOrDefault(d => d.Name == strSubjetName && d.Tag.ToString() == strDataName);
                    if (pb != null)
                    {
                        m_listPng.Remove(pb);
                    }
                            pnlPngUI.Size = new Size(10, 50);

                    DirectoryInfo di = new DirectoryInfo(strPath);
                    // The pattern is "*value*.*", so a value that is a substring of several file
                    // names picks whichever file GetFiles returns first.
                    FileInfo[] files = di.GetFiles("*" + strDataValue + "*.*");
                    if (files.Length > 0)
                    {
                
                        pb = new PictureBox();
                        pb.Name = strSubjetName;
                        pb.Tag = strDataName;
                        pb.Size = new Size(50, 50);
                        pb.Image = Image.FromFile(files[0].FullName);
                        m_listPng.Add(pb);
                    }

                   
                    // Each picture is placed at the panel's current width, then the panel grows by
                    // 50. Example with two pictures: width 10 puts the first at x 10 and the width
                    // becomes 60; the second goes to x 60 and the width becomes 110. The height is
                    // set to the whole card's height.
                    for (int i = 0; i < m_listPng.Count; i++)
                    {
                        int iX = pnlPngUI.Width;
                        pnlPngUI.Size = new Size(iX+50, this.Height);
                        m_listPng[i].Location = new Point(iX, 0);
                        pnlPngUI.Controls.Add(m_listPng[i]);
                    }

                }
            }
        }
        /// <summary>
        /// Routes a reply packet by mode to the Config or Information window, whichever has been
        /// opened, then to every open data dialog for the same subject. It then refreshes the check
        /// mark in the "Command" menu. Any exception is swallowed, so a bad packet leaves the
        /// windows as they were.
        /// </summary>
        public void UpdateConfigWindow(CMsgPacket packet, frmShowConfig.eMode mode)
        {
            try
            {
                if (mode.Equals(frmShowConfig.eMode.eConfigMode))
                {
                    if (m_frmShowConfig != null)
                        m_frmShowConfig.Update(packet);
                }
                else
                {
                    if (m_frmShowInformation != null)
                        m_frmShowInformation.Update(packet);
                }
                foreach (frmGetDataList frm in m_listFrmGetData)
                {
                    if (frm.m_Subject == packet.m_Subject)
                    {
                        frm.Update(packet);
                    }
                }
                // The "Command" group is added first by cmsDynamicItems_Opening, so it is found
                // before any separator. Before the menu has been opened once, Items is empty and
                // no marks are set.
                foreach (ToolStripMenuItem m in cmsDynamicItems.Items)
                {
                    if (m.Tag.ToString() == "NQ")
                    {
                        // Each entry here is a subject item whose Tag is a SubjectModel; entries
                        // that do not fit the casts below are skipped by the inner catch.
                        foreach (ToolStripMenuItem im in m.DropDown.Items)
                        {
                            try
                            {
                                SubjectModel s = (SubjectModel)im.Tag;
                                if (s.Name == packet.m_Subject.Name)
                                {
                                    FunctionsModel function = s.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                                    if (function != null)
                                    {
                                        // These conditions match the ones cmsDynamicItems_Opening
                                        // uses to build a value submenu, so only subjects that
                                        // have such a submenu get marks.
                                        if ((s.DataList.Count == 1) && (s.DataList[0].ValidDataList.Count > 0))
                                        {
                                            for (int i = 0; i < im.DropDown.Items.Count; i++)
                                            {
                                                ValidDataModel vd = (ValidDataModel)im.DropDown.Items[i].Tag;
                                                // Only the first data value of the packet is
                                                // compared, and matching is by ValidDataModel.Value.
                                                // Exactly the matching entries get the first image
                                                // in imageList1, and all others have their image
                                                // cleared.
                                                if (packet.m_listData[0].m_strValue == vd.Value)
                                                {
                                                    im.DropDown.Items[i].Image = imageList1.Images[0];
                                                }
                                                else
                                                    im.DropDown.Items[i].Image = null;
                                            }
                                        }
                                    }
                                   
                                }
                            }
                            catch 
                            {

                            }
                        }
                        // Only one "Command" group exists, so the search stops after handling it.
                        break;
                    }
                }
            }
            catch 
            {
            }
        }
        /// <summary>
        /// Sends the packet to the task manager window's row update when that window has been
        /// opened; otherwise the packet is dropped.
        /// </summary>
        public void TaskManager(string strName, CMsgPacket packet)
        {
            if (m_frmTaskManager != null)
            {
                m_frmTaskManager.UpdateRow(packet);
            }
        }
        /// <summary>
        /// The next five methods raise card-level events carrying the card's identifiers and the
        /// given number, for the host to act on.
        /// </summary>
        public void ShowSignal(int iRdNumber)
        {
            m_eventShowSignalBuffCard?.Invoke(m_JsonCardModel.CardJumper_UInt64, m_JsonCardModel.Card_Jumper_Int, iRdNumber);
        }
        public void StartReadIO(int iRdNumber)
        {
           m_eventStartReadIO?.Invoke(m_JsonCardModel, iRdNumber);
        }
        public void StopReadIO(int iRdNumber)
        {
          m_eventStopReadIO?.Invoke(m_JsonCardModel, iRdNumber);
        }
        public void StartSaveRd(int iRdNumber)
        {
         m_eventStartSaveRd?.Invoke(m_JsonCardModel, iRdNumber);
        }
        public void StopSaveRd(int iRdNumber)
        {
            m_eventStopSaveRd?.Invoke(m_JsonCardModel, iRdNumber);
        }
        /// <summary>
        /// With bSelect true, selection is exclusive inside one list: the channel whose
        /// m_iChannelIndex equals iIndex is selected and every other one is cleared. With bSelect
        /// false, every channel in the list is cleared regardless of iIndex. The other three
        /// channel lists are never touched.
        /// </summary>
        private void SetSelectChannel(List<ucChannel> listChannel, int iIndex, bool bSelect)
        {
            if (bSelect)
            {
                foreach (ucChannel ch in listChannel)
                {
                    if (ch.m_iChannelIndex == iIndex)
                    {
                        ch.SetSelect(bSelect);
                    }
                    else
                    {
                        ch.SetSelect(!bSelect);
                    }
                }
            }
            else
            {
                foreach (ucChannel ch in listChannel)
                {
                    ch.SetSelect(bSelect);
                }
            }
        }
        /// <summary>
        /// Same exclusive rule for buffers, matched by m_iBufferIndex, the BufferIndex taken from
        /// the JSON entry, which need not equal the position in the list.
        /// </summary>
        private void SetSelectBuffer(List<ucBuffer> listBuffer, int iIndex, bool bSelect)
        {
            if (bSelect)
            {
                foreach (ucBuffer buff in listBuffer)
                {
                    if (buff.m_iBufferIndex == iIndex)
                    {
                        buff.SetSelect(bSelect);
                    }
                    else
                    {
                        buff.SetSelect(!bSelect);
                    }
                }
            }
            else
            {
                foreach (ucBuffer buff in listBuffer)
                {
                    buff.SetSelect(bSelect);
                }
            }
        }
        #region "Channel"
        /// <summary>
        /// The three handlers below tag a child's status, reset or read-config request with this
        /// card before passing it to the host.
        /// </summary>
        private void Ch_m_eventTaskManagerStatusChannel(ucChannel ch, bool bStatus)
        {
            m_eventTaskManagerStatusChannel?.Invoke(this, ch, bStatus);
        }

        private void Ch_m_eventResetConfigChannel(ucChannel ch)
        {
            m_eventResetConfigChannel?.Invoke(this, ch);
        }
        private void Ch_m_eventReadConfigChannel(ucChannel ch, frmShowConfig.eMode mode, CXmlStructure.SubjectModel subject)
        {
            m_eventReadConfigChannel?.Invoke(this, ch, mode, subject);
        }
        /// <summary>
        /// Tells the host about the selection first, then applies it locally to the list for that
        /// channel type, so selecting a read voice channel leaves write channel selections as they
        /// are.
        /// </summary>
        private void Ch_m_eventSelectChannel(ucChannel.EChannelType eChType, bool bSelect, int iIndex)
        {
           m_eventSelectChannel?.Invoke(m_JsonCardModel.CardJumper_UInt64, eChType, iIndex, bSelect);
            switch (eChType)
            {
                case ucChannel.EChannelType.ReadVoiceChannel:
                    SetSelectChannel(m_listReadVoiceChannels, iIndex, bSelect);
                    break;
                case ucChannel.EChannelType.ReadDataChannel:
                    SetSelectChannel(m_listReadDataChannels, iIndex, bSelect);
                    break;
                case ucChannel.EChannelType.WriteVoiceChannel:
                    SetSelectChannel(m_listWriteVoiceChannels, iIndex, bSelect);
                    break;
                case ucChannel.EChannelType.WriteDataChannel:
                    SetSelectChannel(m_listWriteDataChannels, iIndex, bSelect);
                    break;
                default:
                    break;
            }
            
        }
        /// <summary>
        /// When the "All" check box for the sending channel's type is ticked, the packet is rebuilt
        /// from the sender's group, subject, card jumper, question flag and data, with 254 as the
        /// eighth constructor argument. Otherwise a new packet is built from the received one.
        /// Either way the host gets this card's jumper and the original channel index.
        /// </summary>
        private void Ch_m_eventDynamicCommand(CMsgPacket packet, ucChannel.EChannelType eChType, int iChannelIndex, bool bMustDataInclude, bool bSend)
        {
            CMsgPacket p;
            if ((eChType == ucChannel.EChannelType.ReadVoiceChannel) && (chBoxAllReadVoiceChannel.Checked))
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, 254, packet.m_bIsQuestion, packet.m_listData, bMustDataInclude);
            }
            else if ((eChType == ucChannel.EChannelType.WriteVoiceChannel) && (chBoxAllWriteVoiceChannel.Checked))
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, 254, packet.m_bIsQuestion, packet.m_listData, bMustDataInclude);
            }
            else if ((eChType == ucChannel.EChannelType.ReadDataChannel) && (chBoxAllReadDataChannel.Checked))
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, 254, packet.m_bIsQuestion, packet.m_listData, bMustDataInclude);
            }
            else if ((eChType == ucChannel.EChannelType.WriteDataChannel) && (chBoxAllWriteDataChannel.Checked))
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, 254, packet.m_bIsQuestion, packet.m_listData, bMustDataInclude);
            }
            else
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, packet);
            }
            m_eventChannelDynamicCommand?.Invoke(p, eChType,  m_JsonCardModel.CardJumper_UInt64, iChannelIndex, bMustDataInclude, bSend);
        }
        /// <summary>
        /// Passes a read voice channel's hook-level request up with both card identifiers; only
        /// read voice channels are wired to this handler.
        /// </summary>
        private void Ch_m_eventShowDC(ucChannel ch, bool bHasHookLevel, int iHookLevel)
        {
            m_eventShowDCReadVoiceChannel?.Invoke(m_JsonCardModel.CardJumper_UInt64, m_JsonCardModel.Card_Jumper_Int, ch.m_iChannelIndex, bHasHookLevel, iHookLevel);
        }
        /// <summary>
        /// Chooses the event by channel type. Only read channels are wired to this handler, and
        /// data channels send no vox level.
        /// </summary>
        private void Ch_m_eventShowSignal(ucChannel ch, bool bHasVoxLevel, int iVoxLevel, string strChannelType)
        {
            if (ch.m_eChannelType == ucChannel.EChannelType.ReadVoiceChannel)
            {

                m_eventShowSignalReadVoiceChannel?.Invoke(m_JsonCardModel.CardJumper_UInt64, m_JsonCardModel.Card_Jumper_Int, ch.m_iChannelIndex, bHasVoxLevel, iVoxLevel, strChannelType);

            }
            else if (ch.m_eChannelType == ucChannel.EChannelType.ReadDataChannel)
            {

                m_eventShowSignalReadDataChannel?.Invoke(m_JsonCardModel.CardJumper_UInt64, m_JsonCardModel.Card_Jumper_Int, ch.m_iChannelIndex, strChannelType);

            }
        }
        #endregion
        #region "Buffer"
        /// <summary>
        /// The buffer handlers below mirror the channel ones, tagging each buffer event with this
        /// card.
        /// </summary>
        private void Buff_m_eventTaskManagerStatusBuffer(ucBuffer buff, bool bStatus)
        {
            m_eventTaskManagerStatusBuffer?.Invoke(this, buff, bStatus);
        }
        private void Buff_m_eventResetConfigBuffer(ucBuffer buff)
        {
            m_eventResetConfigBuffer?.Invoke(this, buff);
        }
        private void Buff_m_eventReadConfigBuffer(ucBuffer buff, frmShowConfig.eMode mode, CXmlStructure.SubjectModel subject)
        {
            m_eventReadConfigBuffer?.Invoke(this, buff, mode, subject);
        }
        /// <summary>
        /// Raises the event first, then applies exclusive selection within the read or write buffer
        /// list only.
        /// </summary>
        private void Buff_m_eventSelectBuffer(ucBuffer.EBufferType eBuffType, bool bSelect, int iIndex)
        {
            m_eventSelectBuffer?.Invoke(m_JsonCardModel.CardJumper_UInt64, eBuffType, iIndex, bSelect);
            switch (eBuffType)
            {
                case ucBuffer.EBufferType.ReadBuffer:
                    SetSelectBuffer(m_listReadBuffer, iIndex, bSelect);
                    break;
                case ucBuffer.EBufferType.WriteBuffer:
                    SetSelectBuffer(m_listWriteBuffer, iIndex, bSelect);
                    break;
                default:
                    break;
            }
        }
        /// <summary>
        /// Same packet rule as for channels: a ticked "All Read Buffers" or "All Write Buffers" box
        /// makes the packet be rebuilt with 254 as the eighth argument; otherwise a new packet is
        /// built from the received one.
        /// </summary>
        private void Buff_m_eventDynamicCommand(CMsgPacket packet, ucBuffer.EBufferType eBuffType, int iBufferIndex, bool bDataMustbeInclude, bool bSend)
        {
            CMsgPacket p;
            if ((eBuffType == ucBuffer.EBufferType.ReadBuffer) && (chBoxAllReadBuffer.Checked))
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, 254, packet.m_bIsQuestion, packet.m_listData, bDataMustbeInclude);
            }
            else if ((eBuffType == ucBuffer.EBufferType.WriteBuffer) && (chBoxAllWriteBuffer.Checked))
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, packet.m_Group.Code.Value, packet.m_Subject.Code, packet.m_iCardJumper, 254, packet.m_bIsQuestion, packet.m_listData, bDataMustbeInclude);
            }
            else
            {
                p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, packet);
            }
            m_eventBufferDynamicCommand?.Invoke(p, eBuffType, m_JsonCardModel.CardJumper_UInt64, iBufferIndex, bDataMustbeInclude, bSend);
        }
        /// <summary>
        /// Only read buffers raise a signal request; the check also guards against any other buffer
        /// type.
        /// </summary>
        private void Buff_m_eventShowSignal(ucBuffer b)
        {
            if (b.m_eBufferType == ucBuffer.EBufferType.ReadBuffer)
            {
                m_eventShowSignalReadBuffer?.Invoke(m_JsonCardModel.CardJumper_UInt64, m_JsonCardModel.Card_Jumper_Int, b.m_iBufferIndex);
            }
        }
        #endregion
        #region "Menu"
        /// <summary>
        /// Rebuilds the whole menu every time it opens, from the subjects in the first group whose
        /// Index.Name is "Card". A subject with Get_Ui becomes "Name?" under "Question"; one with
        /// Set_Ui_SendMessage or Set_Ui_ForSpecificFuction becomes "Name" under "Command". Example:
        /// a subject with both Get_Ui and Set_Ui_SendMessage shows up as "Name" and "Name?".
        /// Config, Information and Task Manager are always added at the end. GroupList must hold at
        /// least one group.
        /// </summary>
        private void cmsDynamicItems_Opening(object sender, System.ComponentModel.CancelEventArgs e)
        {
            cmsDynamicItems.Items.Clear();
            List<ToolStripMenuItem> listQ = new List<ToolStripMenuItem>();
            List<ToolStripMenuItem> listNQ = new List<ToolStripMenuItem>();
            for (int i=0;i< m_XmlGroupSubjects.GroupList[0].SubjectList.Count; i++)
                {
                if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].Index.Name == "Card")
                {
                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendQuestionFunctionsList.Count > 0)
                    {
                        FunctionsModel function = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendQuestionFunctionsList.FirstOrDefault(d => d.Name == "Get_Ui");
                        if (function != null)
                        {
                            // The SubjectModel in Tag and the trailing "?" are what Subject_Click
                            // uses to send a question.
                            ToolStripMenuItem m = new ToolStripMenuItem();
                            m.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            m.Click += new System.EventHandler(this.Subject_Click);
                            m.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name + "?";
                            listQ.Add(m);
                        }
                    }
                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.Count > 0)
                    {
                        FunctionsModel function = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                        if (function != null)
                        {
                            ToolStripMenuItem m = new ToolStripMenuItem();
                            m.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            m.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name;
                            listNQ.Add(m);
                            // A subject with exactly one data field that lists valid values gets a
                            // submenu with one entry per value instead of its own click handler.
                            if ((m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList.Count == 1)&& (m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList.Count>0))
                            {
                                for (int j = 0; j < m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList.Count; j++)
                                {
                                    ToolStripMenuItem vm = new ToolStripMenuItem();
                                    vm.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList[j];
                                    vm.Click += new System.EventHandler(this.ValidData_Click);
                                    m.DropDownItems.Add(vm);
                                    vm.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList[j].Name;
                                   
                                }
                                // Asking the host to read this subject's config while the menu
                                // opens lets the reply set the check mark on the current value
                                // through UpdateConfigWindow.
                                m_eventReadConfigCard?.Invoke(this, frmShowConfig.eMode.eConfigMode, m_XmlGroupSubjects.GroupList[0].SubjectList[i],-1);

                            }
                            else
                            {
                                // Subjects with several data fields, or a single field without
                                // valid values, are sent through Subject_Click, which collects the
                                // data in a dialog.
                                m.Click += new System.EventHandler(this.Subject_Click);

                            }
                        }
                        // A subject with both command functions gets two menu entries with the
                        // same text; the Name tells Subject_Click which one was picked.
                        function = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_ForSpecificFuction");
                        if (function != null)
                        {
                            ToolStripMenuItem m = new ToolStripMenuItem();
                            m.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            m.Click += new System.EventHandler(this.Subject_Click);
                            m.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name;
                            m.Name = "Set_Ui_ForSpecificFuction";
                            listNQ.Add(m);
                        }
                    }
                }
                }
            // Command entries are sorted by text and grouped under one item tagged "NQ", the tag
            // UpdateConfigWindow looks for; a separator follows.
            if (listNQ.Count>0)
            {
                listNQ = listNQ.OrderBy(i => i.Text).ToList();
                ToolStripMenuItem mc = new ToolStripMenuItem();
                mc.Tag = "NQ";
                cmsDynamicItems.Items.Add(mc);
                mc.Text = "Command";
                for (int i = 0;i < listNQ.Count; i++)
                {
                    mc.DropDownItems.Add( listNQ[i]);
                }
             
                ToolStripSeparator s = new ToolStripSeparator();
                cmsDynamicItems.Items.Add(s);
            }
            // Question entries are sorted and grouped the same way, under an item tagged "Q".
            if (listQ.Count > 0)
            {
                listQ = listQ.OrderBy(i => i.Text).ToList();
                ToolStripMenuItem mc = new ToolStripMenuItem();
                mc.Tag = "Q";
                cmsDynamicItems.Items.Add(mc);
                mc.Text = "Question";
                for (int i = 0; i < listQ.Count; i++)
                {
                    mc.DropDownItems.Add(listQ[i]);
                }
            }
            // The fixed entries are tagged "RC", "RI" and "TM", and each opens a window for this
            // card.
            ToolStripSeparator s1 = new ToolStripSeparator();
            cmsDynamicItems.Items.Add(s1);
            ToolStripMenuItem m1 = new ToolStripMenuItem();
            m1.Tag = "RC";
            m1.Click += new System.EventHandler(this.ReadConfig_Click);
            cmsDynamicItems.Items.Add(m1);
            m1.Text = "Config";

            ToolStripMenuItem m2 = new ToolStripMenuItem();
            m2.Tag = "RI";
            m2.Click += new System.EventHandler(this.ReadInformation_Click);
            cmsDynamicItems.Items.Add(m2);
            m2.Text = "Information";

            ToolStripMenuItem m3 = new ToolStripMenuItem();
            m3.Tag = "TM";
            m3.Click += new System.EventHandler(this.TaskManager_Click);
            cmsDynamicItems.Items.Add(m3);
            m3.Text = "Task Manager";

        }
        /// <summary>
        /// Opens a new Config window for the "Card" subjects each time and wires its refresh and
        /// reset events. Only the newest window is kept in m_frmShowConfig.
        /// </summary>
        private void ReadConfig_Click(Object sender, EventArgs e)
        {
            m_frmShowConfig = new frmShowConfig(m_XmlGroupSubjects, "Card", this, frmShowConfig.eMode.eConfigMode);
            m_frmShowConfig.m_evtRefresh += M_frmShowConfig_m_evtRefresh;
            m_frmShowConfig.m_evtReset += M_frmShowConfig_m_evtReset;
            m_frmShowConfig.Show();
            
        }
        /// <summary>
        /// Opens a new Information window; it gets a refresh handler but no reset handler.
        /// </summary>
        private void ReadInformation_Click(Object sender, EventArgs e)
        {
            m_frmShowInformation = new frmShowConfig(m_XmlGroupSubjects, "Card", this, frmShowConfig.eMode.eInformationMode);
            m_frmShowInformation.m_evtRefresh += M_frmShowInformation_m_evtRefresh;
            m_frmShowInformation.Show();
        }
        /// <summary>
        /// Opens a task manager titled with the card jumper in hex. The window is shown before
        /// StartTaskManager is called, and its status changes are forwarded through
        /// m_eventTaskManagerStatusCard.
        /// </summary>
        private void TaskManager_Click(Object sender, EventArgs e)
        {
            m_frmTaskManager = new frmTaskManager(m_XmlGroupSubjects, "Card", " Card " + CGeneral.ConvertToHex(m_JsonCardModel.CardJumper_UInt64));
            m_frmTaskManager.m_evtTaskManagerStatus += M_frmTaskManager_m_evtTaskManagerStatus;
            m_frmTaskManager.Show();
            m_frmTaskManager.StartTaskManager();
        }
        /// <summary>
        /// Sent from a value entry in a subject's submenu: the parent item's Tag gives the subject,
        /// and this item's Tag gives the chosen value. It builds a one-item data list for the
        /// subject's first field and sends it as a non-question command with -1 as the eighth
        /// argument.
        /// </summary>
        private void ValidData_Click(Object sender, EventArgs e)
        {
            ToolStripItem it = (ToolStripItem)sender;
            SubjectModel s = (SubjectModel)it.OwnerItem.Tag;
            ValidDataModel vd = (ValidDataModel)it.Tag;
            List<CDataStructure> l = new List<CDataStructure>();
            l.Add(new CDataStructure(s.DataList[0].Name, vd.Value, vd.Name, null));
            CMsgPacket p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, s.Code, m_JsonCardModel.CardJumper_UInt64, -1,false, l, true);
            m_eventDynamicCommand?.Invoke(p, m_JsonCardModel.CardJumper_UInt64, true, true);
        }
        /// <summary>
        /// Entries whose text contains "?" send a question with an empty data list, so any subject
        /// name containing a question mark is also sent as a question. For other entries the Name
        /// decides the branch: Set_Ui_ForSpecificFuction entries take only the second branch, and
        /// all other entries take only the first.
        /// </summary>
        private void Subject_Click(Object sender, EventArgs e)
        {
            ToolStripItem it = (ToolStripItem)sender;
            SubjectModel s = (SubjectModel)it.Tag;
            List<CDataStructure> l = new List<CDataStructure>();
            if (it.Text.Contains("?"))
            {
                CMsgPacket p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, s.Code, m_JsonCardModel.CardJumper_UInt64, -1, true, l, true);
                m_eventDynamicCommand?.Invoke(p, m_JsonCardModel.CardJumper_UInt64, true, true);
            }
            else
            {
              
                FunctionsModel function = s.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                if (function != null && it.Name != "Set_Ui_ForSpecificFuction")
                {
                    // A data dialog opens only when there are several data fields, or one field
                    // without valid values. A subject with no data fields sends the empty list
                    // directly.
                    if ((s.DataList.Count > 1)  || ((s.DataList.Count ==1 )&& (s.DataList[0].ValidDataList.Count==0)))
                    {
                        frmGetDataList frm = new frmGetDataList(s);
                        // The dialog is registered and a config read is requested before
                        // ShowDialog, so the reply can fill it while it is open. Cancel ends the
                        // handler without sending.
                        frm.m_evtClose += F_m_evtClose;
                        m_listFrmGetData.Add(frm);
                        m_eventReadConfigCard?.Invoke(this, frmShowConfig.eMode.eConfigMode, s, -1);
                        if (frm.ShowDialog() == DialogResult.Cancel)
                            return;
                        l = frm.m_listData;
                    }
                    CMsgPacket p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, s.Code, m_JsonCardModel.CardJumper_UInt64, -1, false, l, true);
                    m_eventDynamicCommand?.Invoke(p, m_JsonCardModel.CardJumper_UInt64, true, true);
                }
                function = s.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_ForSpecificFuction");
                if (function != null && it.Name == "Set_Ui_ForSpecificFuction")
                {

                    // This command is built and raised with both trailing flags false, unlike the
                    // other menu commands, which use true.
                    CMsgPacket p = new CMsgPacket(null, CMsgPacket.eTypeProject.Telsa, CMsgPacket.eTypeProject.Telsa, m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, s.Code, m_JsonCardModel.CardJumper_UInt64, -1, false, l, false);

                    m_eventDynamicCommand?.Invoke(p, m_JsonCardModel.CardJumper_UInt64, false, false);
                }
            }
          
        }

        /// <summary>
        /// Removes a closed data dialog so UpdateConfigWindow stops updating it.
        /// </summary>
        private void F_m_evtClose(frmGetDataList f)
        {
            m_listFrmGetData.Remove(f);
        }

        #endregion
        #region "Event"
        /// <summary>
        /// A left click flips the selection flag and reports it with the card jumper; it does not
        /// recolour the picture, which changes only through SetSelect. Right clicks open the
        /// context menu set in the designer.
        /// </summary>
        private void pictureBox1_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                if (m_bSelected)
                {
                    m_bSelected = false;
                }
                else
                {
                    m_bSelected = true;
                }
                m_eventSelectCard?.Invoke(m_JsonCardModel.CardJumper_UInt64, m_bSelected);
            }
        }

        /// <summary>
        /// Toggles between showing only read voice channels ("+") and showing all four kinds ("-").
        /// When expanding, the write label is moved to the first write voice channel, else the
        /// first write data channel, else the end of the row. Example: 8 read voice and 4 read data
        /// channels put the first write channel and the label at x 288.
        /// </summary>
        private void lblLessMoreChannel_Click(object sender, EventArgs e)
        {
            if (lblLessMoreChannel.Text == "+")
            {
                lblLessMoreChannel.Text = "-";
                SetVisibleReadDataChannel(true);
                lblWriteChannel.Visible = true;
                int iLocX = 0;
                if (m_listWriteVoiceChannels.Count!=0)
                {
                    iLocX = m_listWriteVoiceChannels[0].Location.X;
                }
                else if (m_listWriteDataChannels.Count!=0)
                {
                    iLocX = m_listWriteDataChannels[0].Location.X;
                }
                else
                {
                    iLocX = m_iCurrentChannelX;
                }
                lblWriteChannel.Location = new Point(iLocX, 0);
                SetVisibleWriteVoiceChannel(true);
                SetVisibleWriteDataChannel(true);
            }
            else
            {
                // Collapsing hides the write label and the read data and write channels; read
                // voice channels stay visible.
                lblLessMoreChannel.Text = "+";
                lblWriteChannel.Visible = false;
              
                SetVisibleWriteDataChannel(false);
                SetVisibleWriteVoiceChannel(false);
                SetVisibleReadDataChannel(false);
            }
        }
        #endregion
        #region "Delegate"
        /// <summary>
        /// Delegate types for the card's events. Most add this card or its jumper to what a child
        /// reported, so the host does not need to know which child raised it.
        /// </summary>
        public delegate void TaskManagerStausCardEventDelegate(ucCard c, bool bStatus);
        public delegate void TaskManagerStausChannelEventDelegate(ucCard card, ucChannel ch, bool bStatus);
        public delegate void TaskManagerStausBufferEventDelegate(ucCard card, ucBuffer buff, bool bStatus);
        public delegate void ResetConfigCardEventDelegate(ucCard c);
        public delegate void ReadConfigCardEventDelegate(ucCard c, frmShowConfig.eMode mode, CXmlStructure.SubjectModel subject, int iIndex);
        public delegate void ResetConfigChannelEventDelegate(ucCard card, ucChannel ch);
        public delegate void ReadConfigChannelEventDelegate(ucCard c, ucChannel ch, frmShowConfig.eMode mode, CXmlStructure.SubjectModel subject);
        public delegate void ResetConfigBufferEventDelegate(ucCard card, ucBuffer buff);
        public delegate void ReadConfigBufferEventDelegate(ucCard c, ucBuffer buff, frmShowConfig.eMode mode, CXmlStructure.SubjectModel subject);
        public delegate void SelectCardEventDelagate(ulong iCardJumper, bool bSelected);
        public delegate void SelectChannelEventDelagate(ulong iCardJumper, ucChannel.EChannelType eChType, int iIndex, bool bSelected);
        public delegate void SelectBufferEventDelagate(ulong iCardJumper, ucBuffer.EBufferType eBuffType, int iIndex, bool bSelected);
        public delegate void DynamicCommandEventDelegate(CMsgPacket packet, ulong iCardJumper, bool bDataMustBeInclude, bool bSend);
        public delegate void ChannelDynamicCommandEventDelegate(CMsgPacket packet, ucChannel.EChannelType eChType, ulong iCardJumper, int iChannelIndex, bool bDataMustBeInclude, bool bSend);
        public delegate void BufferDynamicCommandEventDelegate(CMsgPacket packet, ucBuffer.EBufferType eBuffType, ulong iCardJumper, int iBufferIndex, bool bDataMustBeInclude, bool bSend);
        public delegate void ShowDCReadVoiceChannelEventDelegate(ulong iCardJumper_UInt64, int iCardJumper_Int, int iChannelIndex, bool bHasHookLevel, int iHookLevel);
        public delegate void ShowSignalReadVoiceChannelEventDelegate(ulong iCardJumper_UInt64, int iCardJumper_Int, int iChannelIndex, bool bHasVoxLevel, int iVoxLevel,string m_strChannelType);
        public delegate void ShowSignalReadDataChannelEventDelegate(ulong iCardJumper_UInt64, int iCardJumper_Int, int iChannelIndex, string m_strChannelType);
        public delegate void ShowSignalReadBufferEventDelegate(ulong iCardJumper_UInt64, int iCardJumper_Int, int iBufferIndex);
        public delegate void ShowSignalBuffCardEventDelagate(ulong iCardJumper_UInt64,int iCardJumper_Int,int iRdNumber);
        public delegate void StartReadIOEventDelagate(JsonDeviceModel device, int iRdNumber);
        public delegate void StopReadIOEventDelagate(JsonDeviceModel device, int iRdNumber);
        public delegate void StartSaveRdEventDelagate(JsonDeviceModel device, int iRdNumber);
        public delegate void StopSaveRdEventDelagate(JsonDeviceModel device, int iRdNumber);
        /// <summary>
        /// Events the host subscribes to. Most are raised with a null check; m_eventResetConfigCard
        /// is raised directly.
        /// </summary>
        public event TaskManagerStausCardEventDelegate m_eventTaskManagerStatusCard;
        public event TaskManagerStausChannelEventDelegate m_eventTaskManagerStatusChannel;
        public event TaskManagerStausBufferEventDelegate m_eventTaskManagerStatusBuffer;
        public event ResetConfigCardEventDelegate m_eventResetConfigCard;
        public event ReadConfigCardEventDelegate m_eventReadConfigCard;
        public event ResetConfigChannelEventDelegate m_eventResetConfigChannel;
        public event ReadConfigChannelEventDelegate m_eventReadConfigChannel;
        public event ResetConfigBufferEventDelegate m_eventResetConfigBuffer;
        public event ReadConfigBufferEventDelegate m_eventReadConfigBuffer;
        public event SelectCardEventDelagate m_eventSelectCard;
        public event SelectChannelEventDelagate m_eventSelectChannel;
        public event SelectBufferEventDelagate m_eventSelectBuffer;
        public event DynamicCommandEventDelegate m_eventDynamicCommand;
        public event ChannelDynamicCommandEventDelegate m_eventChannelDynamicCommand;
        public event BufferDynamicCommandEventDelegate m_eventBufferDynamicCommand;
        public event ShowDCReadVoiceChannelEventDelegate m_eventShowDCReadVoiceChannel;
        public event ShowSignalReadVoiceChannelEventDelegate m_eventShowSignalReadVoiceChannel;
        public event ShowSignalReadDataChannelEventDelegate m_eventShowSignalReadDataChannel;
        public event ShowSignalReadBufferEventDelegate m_eventShowSignalReadBuffer;
        public event ShowSignalBuffCardEventDelagate m_eventShowSignalBuffCard;
        public event StartReadIOEventDelagate m_eventStartReadIO;
        public event StopReadIOEventDelagate m_eventStopReadIO;
        public event StartSaveRdEventDelagate m_eventStartSaveRd;
        public event StopSaveRdEventDelagate m_eventStopSaveRd;


        /// <summary>
        /// Tab index 1 is the "Buffers" page and index 0 the "Channels" page, in the order the
        /// designer adds them.
        /// </summary>
        public bool BufferTabIsSelected()
        {
            return tabControl1.SelectedIndex == 1;
        }
        public bool ChannelTabIsSelected()
        {
            return tabControl1.SelectedIndex == 0;
        }
        #endregion

        /// <summary>
        /// Asks the host to handle the refresh button beside the card picture, passing this card.
        /// </summary>
        private void btnGetUIIni_Click(object sender, EventArgs e)
        {
            m_eventGetUIIni?.Invoke(this);
        }

        public delegate void GetUIIniDelegate(ucCard c);
        /// <summary>
        /// Signature used by SetUIPng to re-invoke itself on the UI thread.
        /// </summary>
        public delegate void SetUIPngDelagate(string strSubjetName, string strDataName, string strDataValue);
        public event GetUIIniDelegate m_eventGetUIIni;

        /// <summary>
        /// Runs on the first repaint of panel1 only, setting the card selected and raising
        /// m_eventSelectCard once; later repaints leave the user's choice alone.
        /// </summary>
        private void panel1_Paint(object sender, PaintEventArgs e)
        {
            // Detaching before raising the event means a repaint caused by a listener cannot run
            // this handler again.
            panel1.Paint -= panel1_Paint;
            m_bSelected = true;
            m_eventSelectCard?.Invoke(m_JsonCardModel.CardJumper_UInt64,m_bSelected);
        }
    }
}
