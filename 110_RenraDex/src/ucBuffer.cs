/*
 * Draws one numbered buffer cell (read or write) for a card and turns the subject definitions in
 * the XML document into a right-click menu of commands and questions for that buffer. Opening the
 * menu rebuilds it from the first group's subjects whose index name matches the buffer type;
 * clicking an entry builds a CMsgPacket and hands it to subscribers through m_eventDynamicCommand
 * rather than sending it itself. Replies come back in through UpdateConfigWindow, TaskManager and
 * SetUIPng, which update the config, information, data-entry and task windows, tick the current
 * value in the menu and stack status icons under the label. The label colour records both the
 * channel kind and the selection, and the menu builder reads that colour back.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using LanriLio;
using MSILog;
using System.Xml.Serialization;

namespace RenraDex
{
	public partial class ucBuffer : UserControl
	{
		/// <summary>
		/// Chooses the colour set, the menu filter and the index name used in window titles.
		/// </summary>
		public enum EBufferType
		{
			ReadBuffer,
			WriteBuffer
		};

        /// <summary>
        /// Raised on a left click with the toggled selection state; the owner decides whether to
        /// call SetSelect.
        /// </summary>
        public delegate void SelectBufferEventDelagate(EBufferType eBuffType, bool bSelected, int iIndex);
		public event SelectBufferEventDelagate m_eventSelectBuffer;

        /// <summary>
        /// Raised by ShowSignal with this control as the only argument.
        /// </summary>
        public delegate void ShowSignalEventDelagate(ucBuffer b);
        public event ShowSignalEventDelagate m_eventShowSignal;

        /// <summary>
        /// Relayed from the config window's reset request.
        /// </summary>
        public delegate void ResetConfigBufferEventDelegate(ucBuffer buff);
        public event ResetConfigBufferEventDelegate m_eventResetConfigBuffer;

        /// <summary>
        /// Asks subscribers to read a subject's values in config or information mode; the answer is
        /// expected back through UpdateConfigWindow.
        /// </summary>
        public delegate void ReadConfigBufferEventDelegate(ucBuffer buff, frmShowConfig.eMode mode, CXmlStructure.SubjectModel subject);
        public event ReadConfigBufferEventDelegate m_eventReadConfigBuffer;

        /// <summary>
        /// Relays the task manager window's status with this buffer as the sender.
        /// </summary>
        public delegate void TaskManagerStausEventDelegate(ucBuffer buff, bool bStatus);
        public event TaskManagerStausEventDelegate m_eventTaskManagerStatusBuffer;

        /// <summary>
        /// Used by SetUIPng to marshal itself onto the UI thread.
        /// </summary>
        public delegate void SetUIPngDelagate(string strSubjetName, string strDataName, string strDataValue);

        /// <summary>
        /// Each of the three windows is created on a menu click and closed by Stop.
        /// </summary>
        private frmShowConfig m_frmShowInformation;
        private frmShowConfig m_frmShowConfig;
        private frmTaskManager m_frmTaskManager;

        public EBufferType m_eBufferType = EBufferType.ReadBuffer;
        public int m_iBufferIndex = 0;
        private CXmlStructure.SubjectXmlDoc m_XmlGroupSubjects;
        /// <summary>
        /// Card identity put into every outgoing packet and into the task manager title.
        /// </summary>
        public ulong m_iCardJumper = 0;
        /// <summary>
        /// Voice is checked before data, so a channel flagged as both is coloured as voice.
        /// </summary>
        private bool m_bVoiceChannel = false;
        private bool m_bDateChannel = false;
        public bool m_bSelected = false;
        /// <summary>
        /// Either "RdBuffer" or "WrBuffer", the same strings the menu uses to filter subjects.
        /// </summary>
        public string m_strIndexName = "";
        /// <summary>
        /// Data-entry dialogs still open, so replies can be pushed into them; each removes itself
        /// through F_m_evtClose.
        /// </summary>
        private List<frmGetDataList> m_listFrmGetData = new List<frmGetDataList>();
        /// <summary>
        /// Status icons stacked below the label, 16 pixels each.
        /// </summary>
        public List<PictureBox> m_listPng = new List<PictureBox>();

        /// <summary>
        /// Both default colours are DarkGray, so a plain channel looks the same selected or not.
        /// </summary>
        private Color m_COLOR_ReadBuffer_Default = Color.DarkGray;
        private Color m_COLOR_ReadBuffer_Selected = Color.LimeGreen;
        private Color m_COLOR_ReadBuffer_Voice_Default = Color.Salmon;
        private Color m_COLOR_ReadBuffer_Data_Default = Color.CornflowerBlue;

        private Color m_COLOR_WriteBuffer_Default = Color.DarkGray;
        private Color m_COLOR_WriteBuffer_Selected = Color.LimeGreen;
        private Color m_COLOR_WriteBuffer_Voice_Default = Color.Tomato;
        private Color m_COLOR_WriteBuffer_Data_Default = Color.RoyalBlue;

        /// <summary>
        /// The two flags are passed straight through; command and question entries send true, true
        /// and the special-function entry sends false, false.
        /// </summary>
        public delegate void DynamicCommandEventDelegate(CMsgPacket packet, EBufferType eBuffType, int iBufferIndex, bool bDataMustBeInclude, bool bMustSendMessage);
        public event DynamicCommandEventDelegate m_eventDynamicCommand;

        public ucBuffer(CXmlStructure.SubjectXmlDoc groups, ulong iCardJumper, int iBufferIndex, EBufferType eBuffType, bool bVoice, bool bData)
		{
			InitializeComponent();

            // The fields must be set before SetDefaultColor, which reads the type and the voice
            // and data flags.
            m_eBufferType = eBuffType;
            m_strIndexName = GetIndexName(eBuffType);
            m_XmlGroupSubjects = groups;
			m_iCardJumper = iCardJumper;
			m_iBufferIndex = iBufferIndex;
            lblIndex.Text = iBufferIndex.ToString();
            m_bVoiceChannel = bVoice;
            m_bDateChannel = bData;

            SetDefaultColor();
        }

		/// <summary>
		/// Forwards the task manager's status with this buffer added as the sender.
		/// </summary>
		private void M_frmTaskManager_m_evtTaskManagerStatus(bool bStatus)
		{
            m_eventTaskManagerStatusBuffer?.Invoke(this, bStatus);
        }

        ~ucBuffer()
		{
			Stop();
		}

		/// <summary>
		/// Closes whichever of the three windows have been opened; a null field means that window
		/// was never created.
		/// </summary>
		public void Stop()
		{
			if(m_frmShowInformation != null)
			{
				m_frmShowInformation.Close();
			}

			if (m_frmShowConfig != null)
			{
				m_frmShowConfig.Close();
			}

			if (m_frmTaskManager != null)
			{
				m_frmTaskManager.Close();
			}
		}

		private void M_frmShowConfig_m_evtReset()
		{
            m_eventResetConfigBuffer?.Invoke(this);
        }

		/// <summary>
		/// The card and index arguments are dropped; subscribers get this control instead.
		/// </summary>
		private void M_frmShowConfig_m_evtRefresh(CXmlStructure.SubjectModel subject, ulong iCard, int iIndex)
		{
            m_eventReadConfigBuffer?.Invoke(this, frmShowConfig.eMode.eConfigMode, subject);
        }

		private void M_frmShowInformation_m_evtRefresh(CXmlStructure.SubjectModel subject, ulong iCard, int iIndex)
		{
            m_eventReadConfigBuffer?.Invoke(this, frmShowConfig.eMode.eInformationMode, subject);
        }

		public int GetIndexValue()
		{
			return m_iBufferIndex;
		}

		/// <summary>
		/// Gives an empty string for any value outside the two enum members.
		/// </summary>
		private string GetIndexName(EBufferType eBuffType)
		{
            string strIndexName = "";

			switch (eBuffType)
			{
				case EBufferType.ReadBuffer:
                    strIndexName = "RdBuffer";
					break;

                case EBufferType.WriteBuffer:
                    strIndexName = "WrBuffer";
                    break;
            }

            return strIndexName;
        }

		private void SetColor(Color c)
		{
            lblIndex.BackColor = c;
		}

		/// <summary>
		/// Example: a write buffer created with bVoice false and bData true turns RoyalBlue.
		/// </summary>
		private void SetDefaultColor()
		{
            switch (m_eBufferType)
			{
				case EBufferType.ReadBuffer:
					if(m_bVoiceChannel)
					{
						SetColor(m_COLOR_ReadBuffer_Voice_Default);
					}
					else if (m_bDateChannel)
					{
						SetColor(m_COLOR_ReadBuffer_Data_Default);
					}
					else
					{
						SetColor(m_COLOR_ReadBuffer_Default);
					}
					break;

                case EBufferType.WriteBuffer:
                    if (m_bVoiceChannel)
                    {
                        SetColor(m_COLOR_WriteBuffer_Voice_Default);
                    }
                    else if (m_bDateChannel)
                    {
                        SetColor(m_COLOR_WriteBuffer_Data_Default);
                    }
                    else
                    {
                        SetColor(m_COLOR_WriteBuffer_Default);
                    }
                    break;
            }
        }

		/// <summary>
		/// Voice and data channels turn LimeGreen; a plain channel keeps DarkGray, so selection is
		/// only visible on voice or data channels.
		/// </summary>
		private void SetSelectColor()
		{
            switch (m_eBufferType)
			{
				case EBufferType.ReadBuffer:
					if(m_bVoiceChannel)
					{
						SetColor(m_COLOR_ReadBuffer_Selected);
					}
					else if (m_bDateChannel)
					{
						SetColor(m_COLOR_ReadBuffer_Selected);
					}
					else
					{
						SetColor(m_COLOR_ReadBuffer_Default);
					}
					break;

                case EBufferType.WriteBuffer:
                    if (m_bVoiceChannel)
                    {
                        // The read-buffer selected colour is used here; both selected colours are
                        // LimeGreen.
                        SetColor(m_COLOR_ReadBuffer_Selected);
                    }
                    else if (m_bDateChannel)
                    {
                        SetColor(m_COLOR_ReadBuffer_Selected);
                    }
                    else
                    {
                        SetColor(m_COLOR_WriteBuffer_Default);
                    }
                    break;
            }
        }


        /// <summary>
        /// UpdateConfigWindow
        /// First initial ShowConfigWindow must come from communcation 
        /// frmGetDataList will not initial for each subject
        /// </summary>
        public void UpdateConfigWindow(CMsgPacket packet, frmShowConfig.eMode mode)
		{
			// Any exception ends the update silently, so a bad packet leaves later windows and
			// menu ticks as they were.
			try
			{
				if(mode == frmShowConfig.eMode.eConfigMode)
				{
					if (m_frmShowConfig != null)
					{
						m_frmShowConfig.Update(packet);
					}
				}
				else
				{
					if ((m_frmShowInformation != null))
					{
						m_frmShowInformation.Update(packet);
					}
				}

				// Compares object references, so only dialogs built on the very same SubjectModel
				// instance receive the packet.
				foreach(var v in m_listFrmGetData)
				{
					if((object)v.m_Subject == (object)packet.m_Subject)
					{
                        v.Update(packet);
					}
				}

                // Only the "Command" submenu, which DynamicCmd adds first when present, can hold
                // ticks; the loop stops after it.
                foreach (ToolStripMenuItem i in cmsDynamicItems.Items)
                {
                    if (i.Tag.ToString() == "NQ")
                    {
                        //Search Subject
                        foreach (ToolStripMenuItem ii in i.DropDown.Items)
                        {
                            try
                            {
                                CXmlStructure.SubjectModel x = (CXmlStructure.SubjectModel)ii.Tag;

                                //If subject is found
                                if (x.Name == packet.m_Subject.Name)
                                {
                                    var subject = x.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                                    if (subject != null)
                                    {
                                        //If subject only same (include only one data field)
                                        if (x.DataList.Count == 1 && x.DataList[0].ValidDataList.Count > 0)
                                        {
                                            for (int j = 0; j < ii.DropDown.Items.Count; j++)
                                            {
                                                // Example: valid values A, B and C with a packet
                                                // value of B leave only the B entry showing the
                                                // image and clear the other two.
                                                CXmlStructure.ValidDataModel d = (CXmlStructure.ValidDataModel)ii.DropDown.Items[j].Tag;

                                                //If valid message is found
                                                if (packet.m_listData[0].m_strValue == d.Value)
                                                {
                                                    ii.DropDown.Items[j].Image = imageList1.Images[0];
                                                }
                                                else
                                                {
                                                    ii.DropDown.Items[j].Image = null;
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                            catch
                            {
                            }
                        }
                        break;
                    }
                }
            }
			catch
			{
			}
		}

        /// <summary>
        /// Raises m_eventShowSignal with this control.
        /// </summary>
        public void ShowSignal()
        {
            m_eventShowSignal?.Invoke(this);
        }

        /// <summary>
        /// Collects the first group's subjects whose index name equals strFilter into a sorted
        /// "Command" submenu and a sorted "Question" submenu. A subject that offers both send
        /// functions appears twice under Command, once per function.
        /// </summary>
        private void DynamicCmd(string strFilter)
        {
            List<ToolStripMenuItem> m_Nq = new List<ToolStripMenuItem>();
            List<ToolStripMenuItem> m_Q = new List<ToolStripMenuItem>();

            for (int i=0; i < m_XmlGroupSubjects.GroupList[0].SubjectList.Count; i++)
            {
                // Only GroupList[0] is searched; subjects in later groups never reach the menu.
                if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].Index.Name == strFilter)
                {
                    //SetNoQuestion with GetData
                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.Count > 0)
                    {
                        var subject = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                        if (subject != null)
                        {
                            ToolStripMenuItem T = new ToolStripMenuItem();
                            T.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            T.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name;
                            m_Nq.Add(T);

                            //SetValidList
                            if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList.Count == 1 && m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList.Count > 0)
                            {
                                for (int j = 0; j < m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList.Count; j++)
                                {
                                    ToolStripMenuItem TD = new ToolStripMenuItem();
                                    TD.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList[j];
                                    TD.Click += new EventHandler(ValidData_Click);
                                    T.DropDownItems.Add(TD);
                                    TD.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList[j].Name;
                                }

                                // Requests a config read for this subject while the menu is being
                                // built, so a reply can tick the current value through
                                // UpdateConfigWindow.
                                m_eventReadConfigBuffer?.Invoke(this, frmShowConfig.eMode.eConfigMode, m_XmlGroupSubjects.GroupList[0].SubjectList[i]);
                            }
                            else
                            {
                                T.Click += new EventHandler(Subject_Click);
                            }
                        }

                        //SetStruct
                        var subject1 = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_ForSpecificFuction");
                        if (subject1 != null)
                        {
                            ToolStripMenuItem T = new ToolStripMenuItem();
                            T.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            T.Click += new EventHandler(Subject_Click);
                            T.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name;
                            // Subject_Click tells this entry apart from the send-message entry of
                            // the same subject by this Name.
                            T.Name = "Set_Ui_ForSpecificFuction";
                            m_Nq.Add(T);
                        }

                    }

                    //SetQuestion with GetData
                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendQuestionFunctionsList.Count > 0)
                    {
                        var subject = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendQuestionFunctionsList.FirstOrDefault(d => d.Name == "Get_Ui");
                        if (subject != null)
                        {
                            ToolStripMenuItem T = new ToolStripMenuItem();
                            T.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            T.Click += new EventHandler(Subject_Click);
                            // The trailing "?" is how Subject_Click recognises a question.
                            T.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name + "?";
                            m_Q.Add(T);
                        }
                    }

                }
            }

            if (m_Nq.Count > 0)
            {
                m_Nq = m_Nq.OrderBy(i => i.Text).ToList();

                ToolStripMenuItem T = new ToolStripMenuItem();
                // UpdateConfigWindow finds this submenu by the "NQ" tag.
                T.Tag = "NQ";
                cmsDynamicItems.Items.Add(T);
                T.Text = "Command";
                
                for (int j = 0; j < m_Nq.Count; j++)
                {
                    T.DropDownItems.Add(m_Nq[j]);
                }

                ToolStripSeparator t = new ToolStripSeparator();
                cmsDynamicItems.Items.Add(t);
            }

            if (m_Q.Count > 0)
            {
                m_Q = m_Q.OrderBy(i => i.Text).ToList();

                ToolStripMenuItem T = new ToolStripMenuItem();
                T.Tag = "Q";
                cmsDynamicItems.Items.Add(T);
                T.Text = "Question";
                
                for (int j = 0; j < m_Q.Count; j++)
                {
                    T.DropDownItems.Add(m_Q[j]);
                }
            }

        }

        /// <summary>
        /// Runs on the UI thread, re-invoking itself when needed. Looks in the png\subject\data
        /// folder under CGeneral.GetTarget() for a file whose name contains the value, replaces
        /// this subject and data pair's icon with it, and re-stacks every icon below the label. If
        /// the folder is missing nothing changes; if no file matches, the pair's old icon is
        /// dropped without a replacement.
        /// </summary>
        public void SetUIPng(string strSubjetName, string strDataName, string strDataValue)
        {
            if (this.InvokeRequired)
            {
                SetUIPngDelagate del = new SetUIPngDelagate(SetUIPng);
                this.Invoke(del, new object[] { strSubjetName, strDataName, strDataValue });
            }
            else
            {
                string strPath = CGeneral.GetTarget() + @"png\" + strSubjetName + @"\" + strDataName + @"\";

                if (Directory.Exists(strPath))
                {
                    // Every icon is taken off the control first, because the layout loop below
                    // re-adds all of them from the list.
                    for (int i = 0; i < m_listPng.Count; i++)
                    {
                        this.Controls.Remove(m_listPng[i]);
                    }

                    // Each icon is keyed by subject in Name and data name in Tag, so a pair holds
                    // at most one icon.
                    PictureBox p = m_listPng.FirstOrDefault(d => d.Name == strSubjetName && d.Tag.ToString() == strDataName);
                    if (p != null)
                        m_listPng.Remove(p);

                    // The height grows back from the bare 23 by 23 label each time, so repeated
                    // calls don't keep growing it.
                    this.Size = new Size(23, 23);

                    DirectoryInfo dir = new DirectoryInfo(strPath);

                    // The first matching file is used; when several file names contain the value,
                    // the directory listing order decides which.
                    FileInfo[] files = dir.GetFiles("*" + strDataValue + "*.*");
                    if (files.Length > 0)
                    {
                        PictureBox pi = new PictureBox();
                        pi.Name = strSubjetName;
                        pi.Tag = strDataName;
                        pi.Size = new Size(16, 16);
                        pi.Image = Image.FromFile(files[0].FullName);
                        m_listPng.Add(pi);
                    }

                    // Example: with two icons the height goes 23, 39, 55 and the icons sit at y 23
                    // and 39, four pixels from the left.
                    for (int i = 0; i < m_listPng.Count; i++)
                    {
                        int j = this.Height;
                        this.Size = new Size(this.Width, this.Height + 16);
                        m_listPng[i].Location = new Point(4, j);
                        this.Controls.Add(m_listPng[i]);
                    }
                }
            }
        }

        /// <summary>
        /// Stores the state and repaints the label in the selected or the default colour.
        /// </summary>
        public void SetSelect(bool bSelected)
		{
			m_bSelected = bSelected;
                
			if (m_bSelected)
			{
				SetSelectColor();
			}
			else
			{
				SetDefaultColor();
			}
		}

        /// <summary>
        /// Each click creates a new window and overwrites the field, so Stop and the relay only
        /// reach the newest one.
        /// </summary>
        private void ReadInformation_Click(object sender, EventArgs e)
        {
            m_frmShowInformation = new frmShowConfig(m_XmlGroupSubjects, m_strIndexName, this, frmShowConfig.eMode.eInformationMode);
            m_frmShowInformation.m_evtRefresh += M_frmShowInformation_m_evtRefresh;
            m_frmShowInformation.Show();
        }

        private void TaskManager_Click(object sender, EventArgs e)
        {
            // Title is " Card ", the jumper in hex, the index name and the label's number.
            m_frmTaskManager = new frmTaskManager(m_XmlGroupSubjects, m_strIndexName, " Card " + CGeneral.ConvertToHex(m_iCardJumper) + " " + m_strIndexName + " " + lblIndex.Text);
            m_frmTaskManager.m_evtTaskManagerStatus += M_frmTaskManager_m_evtTaskManagerStatus;
            m_frmTaskManager.Show();
            // StartTaskManager is called only after Show.
            m_frmTaskManager.StartTaskManager();
        }

        /// <summary>
        /// Replies are ignored unless a task manager window is open and not disposed.
        /// </summary>
        public void TaskManager(CMsgPacket packet)
        {
            if (m_frmTaskManager != null && !m_frmTaskManager.IsDisposed)
                m_frmTaskManager.UpdateRow(packet);
        }

        private void ReadConfig_Click(object sender, EventArgs e)
        {
            m_frmShowConfig = new frmShowConfig(m_XmlGroupSubjects, m_strIndexName, this, frmShowConfig.eMode.eConfigMode);
            m_frmShowConfig.m_evtRefresh += M_frmShowConfig_m_evtRefresh;
            m_frmShowConfig.m_evtReset += M_frmShowConfig_m_evtReset;
            m_frmShowConfig.Show();
        }

        /// <summary>
        /// Sends one valid value: the sender's parent entry carries the subject and its own Tag the
        /// value, and the value goes into the subject's first data field.
        /// </summary>
        private void ValidData_Click(object sender, EventArgs e)
        {
            ToolStripItem cm = (ToolStripItem)sender;
            CXmlStructure.SubjectModel subject = (CXmlStructure.SubjectModel)(cm).OwnerItem.Tag;
            CXmlStructure.ValidDataModel data = (CXmlStructure.ValidDataModel)cm.Tag;

            List<CDataStructure> list = new List<CDataStructure>();
            list.Add(new CDataStructure(subject.DataList[0].Name, data.Value, data.Name, null));

            CMsgPacket packet = new CMsgPacket((clsLog)null, CMsgPacket.eTypeProject._3, CMsgPacket.eTypeProject._3, m_XmlGroupSubjects.GroupList, 
                CTFConst.m_GroupCode_NorvivexRecorder, subject.Code, m_iCardJumper, m_iBufferIndex, false, list, true);

            m_eventDynamicCommand?.Invoke(packet, m_eBufferType, m_iBufferIndex, true, true);
        }

        /// <summary>
        /// Sends the packet for a command, special-function or question entry, telling them apart
        /// by the "?" suffix and the entry Name.
        /// </summary>
        private void Subject_Click(object sender, EventArgs e)
        {
            ToolStripItem cm = (ToolStripItem)sender;
            CXmlStructure.SubjectModel subject = (CXmlStructure.SubjectModel)(cm).Tag;
            List<CDataStructure> list = new List<CDataStructure>();

            if (!cm.Text.Contains("?"))
            {
                var subject1 = subject.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                if (subject1 != null && cm.Name != "Set_Ui_ForSpecificFuction")
                {
                    // A data dialog is needed when the subject has several fields, or one field
                    // with no valid values; with no fields the packet goes out with an empty list.
                    if (subject.DataList.Count > 1 || (subject.DataList.Count == 1 && subject.DataList[0].ValidDataList.Count == 0))
                    {
                        frmGetDataList frm = new frmGetDataList(subject);
                        frm.m_evtClose += F_m_evtClose;
                        // Registered before the dialog opens, so a reply to the config read raised
                        // next can reach it while it is shown.
                        m_listFrmGetData.Add(frm);

                        m_eventReadConfigBuffer?.Invoke(this, frmShowConfig.eMode.eConfigMode, subject);

                        // Cancel sends nothing; otherwise the entered data becomes the packet's
                        // list.
                        if (frm.ShowDialog() == DialogResult.Cancel)
                            return;
                        else
                            list = frm.m_listData;
                    }

                    CMsgPacket packet = new CMsgPacket((clsLog)null, CMsgPacket.eTypeProject._3, CMsgPacket.eTypeProject._3, m_XmlGroupSubjects.GroupList, 
                        CTFConst.m_GroupCode_NorvivexRecorder, subject.Code, m_iCardJumper, m_iBufferIndex, false, list, true);

                    m_eventDynamicCommand?.Invoke(packet, m_eBufferType, m_iBufferIndex, true, true);
                }

                var subject2 = subject.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_ForSpecificFuction");
                if (subject2 != null && cm.Name == "Set_Ui_ForSpecificFuction")
                {
                    // Sent with an empty data list and the last constructor argument false.
                    CMsgPacket packet = new CMsgPacket((clsLog)null, CMsgPacket.eTypeProject._3, CMsgPacket.eTypeProject._3, m_XmlGroupSubjects.GroupList,
                        CTFConst.m_GroupCode_NorvivexRecorder, subject.Code, m_iCardJumper, m_iBufferIndex, false, list, false);

                    m_eventDynamicCommand?.Invoke(packet, m_eBufferType, m_iBufferIndex, false, false);
                }
            }
            else
            {
                // A question differs from a command packet only in the ninth constructor argument
                // being true, always with an empty data list.
                CMsgPacket packet = new CMsgPacket((clsLog)null, CMsgPacket.eTypeProject._3, CMsgPacket.eTypeProject._3, m_XmlGroupSubjects.GroupList,
                    CTFConst.m_GroupCode_NorvivexRecorder, subject.Code, m_iCardJumper, m_iBufferIndex, true, list, true);

                m_eventDynamicCommand?.Invoke(packet, m_eBufferType, m_iBufferIndex, true, true);
            }
        }

        /// <summary>
        /// Drops a data dialog that announced its close, so UpdateConfigWindow stops updating it.
        /// </summary>
        private void F_m_evtClose(frmGetDataList f)
        {
            m_listFrmGetData.Remove(f);
        }

        /// <summary>
        /// Only a left click toggles; the colour is left alone here and changes only when SetSelect
        /// is called.
        /// </summary>
        private void lblIndex_MouseDown(object sender, MouseEventArgs e)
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

				m_eventSelectBuffer?.Invoke(m_eBufferType, m_bSelected, m_iBufferIndex);
			}
		}

        /// <summary>
        /// Rebuilds the whole menu every time it opens, removing the designer placeholder entries
        /// too, so the items always reflect the current colour and subject list.
        /// </summary>
        private void cmsDynamicItems_Opening(object sender, CancelEventArgs e)
        {
            cmsDynamicItems.Items.Clear();

            switch (m_eBufferType)
            {
                case EBufferType.ReadBuffer:
                    // Both default colours are DarkGray, and voice and data channels never show
                    // that colour, even when selected. So Command and Question are offered only
                    // for voice or data channels, and a plain channel gets just Config, Information and
                    // Task Manager.
                    if (lblIndex.BackColor != m_COLOR_ReadBuffer_Default)
                    {
                        DynamicCmd("RdBuffer");
                    }
                    break;

                case EBufferType.WriteBuffer:
                    if (lblIndex.BackColor != m_COLOR_WriteBuffer_Default)
                    {
                        DynamicCmd("WrBuffer");
                    }
                    break;
            }
            
            //Common function
            ToolStripSeparator t = new ToolStripSeparator();
            // This separator is added even when no Command or Question submenu was built, so the
            // menu can start with it.
            cmsDynamicItems.Items.Add(t);

            // The three common entries are added for every buffer; the "RC", "RI" and "TM" tags
            // are only labels, since the click handlers do the work.
            ToolStripMenuItem C = new ToolStripMenuItem();
            C.Tag = "RC";
            C.Click += new EventHandler(ReadConfig_Click);
            cmsDynamicItems.Items.Add(C);
            C.Text = "Config";

            ToolStripMenuItem R = new ToolStripMenuItem();
            R.Tag = "RI";
            R.Click += new EventHandler(ReadInformation_Click);
            cmsDynamicItems.Items.Add(R);
            R.Text = "Information";

            ToolStripMenuItem T = new ToolStripMenuItem();
            T.Tag = "TM";
            T.Click += new EventHandler(TaskManager_Click);
            cmsDynamicItems.Items.Add(T);
            T.Text = "Task Manager";


        }
    }
}
