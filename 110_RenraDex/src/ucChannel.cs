/*
 * Shows one hardware channel, identified by card jumper and channel index, as a small numbered
 * label whose color reflects the channel type, the last LED command and the selection state. The
 * label's right-click menu is rebuilt each time it opens, from the subjects in the first XML group
 * whose index name matches the channel type. Menu clicks build a CMsgPacket and raise
 * m_eventDynamicCommand; the control never sends the packet itself. Config, Information and Task
 * Manager windows opened from the menu have their events relayed outward tagged with this channel,
 * and replies come back through UpdateConfigWindow and TaskManager. m_cSavedColor is shared by the
 * color methods, with White meaning no LED color is held.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using MSILog;
using LanriLio;
using static LanriLio.CXmlStructure;
using MachineCodeGenerator;
using System.IO;
using System.Drawing;
using Generals;

namespace RenraDex
{
    public partial class ucChannel : UserControl
    {
        /// <summary>
        /// Raised by every menu command; carries the built packet with this channel's type and
        /// index and two flags, which are true except on the Set_Ui_ForSpecificFuction path.
        /// </summary>
        public delegate void DynamicCommandEventDelegate(CMsgPacket packet, EChannelType eChType, int iChannelIndex, bool bMustDataInclude, bool bMustSendMessage);
        public event DynamicCommandEventDelegate m_eventDynamicCommand;

        /// <summary>
        /// Raised with this channel, a window mode and one subject, whenever a window refresh or a
        /// menu build needs that subject's values.
        /// </summary>
        public delegate void ReadConfigChannelEventDelegate(ucChannel ch, frmShowConfig.eMode mode, SubjectModel subject);
        public event ReadConfigChannelEventDelegate m_eventReadConfigChannel;

        public delegate void ResetConfigChannelEventDelegate(ucChannel ch);
        public event ResetConfigChannelEventDelegate m_eventResetConfigChannel;

        /// <summary>
        /// Relays m_iVoxLevel and the channel-type string given to the constructor; raised only
        /// when a caller invokes ShowSignal.
        /// </summary>
        public delegate void ShowSignalEventDelagate(ucChannel ch, bool bHasVoxLevel, int iVoxLevel, string strChannelType);
        public event ShowSignalEventDelagate m_eventShowSignal;

        public delegate void ShowDCEventDelegate(ucChannel ch, bool bHasHookLevel, int iHookLevel);
        public event ShowDCEventDelegate m_eventShowDC;

        /// <summary>
        /// Raised on a left click of the label after m_bSelected is toggled; listeners get the new
        /// state, not the old one.
        /// </summary>
        public delegate void SelectChannelEventDelagate(EChannelType eChType, bool bSelected, int iIndex);
        public event SelectChannelEventDelagate m_eventSelectChannel;

        public delegate void TaskManagerStausEventDelegate(ucChannel ch, bool bStatus);
        public event TaskManagerStausEventDelegate m_eventTaskManagerStatusChannel;

        /// <summary>
        /// Each of these three holds the newest window of its kind, because every menu click
        /// creates a fresh one; these are the windows Stop and UpdateConfigWindow reach.
        /// </summary>
        private frmShowConfig m_frmShowInformation;
        private frmShowConfig m_frmShowConfig;
        private frmTaskManager m_frmTaskManager;
        /// <summary>
        /// Open data-entry forms; a form is added when shown from Subject_Click and removed by
        /// F_m_evtClose, so UpdateConfigWindow can feed it packets while it is open.
        /// </summary>
        private List<frmGetDataList> m_listFrmGetData = new List<frmGetDataList>();

        /// <summary>
        /// LED codes accepted by SetLedCommand; the values 0 to 7 match its switch cases one for
        /// one.
        /// </summary>
        public class CLedValue
        {
            public const byte LedOff = 0;
            public const byte LedGreen = 1;
            public const byte LedGreenFastBlink = 2;
            public const byte LedGreenSlowBlink = 3;
            public const byte LedRed = 4;
            public const byte LedRedFastBlink = 5;
            public const byte LedRedSlowBlink = 6;
            public const byte LedRedGreenBlink = 7;
        }

        /// <summary>
        /// GroupList[0] supplies the menu subjects, while the whole GroupList goes into every
        /// packet built here.
        /// </summary>
        public SubjectXmlDoc m_XmlGroupSubjects;
        public int m_iHookLevel;
        public int m_iVoxLevel;
        
        public enum EChannelType
        {
            ReadVoiceChannel,
            ReadDataChannel,
            WriteVoiceChannel,
            WriteDataChannel
        };

        /// <summary>
        /// Free-form type text from the constructor, used only in ShowSignal; channel behavior
        /// depends on m_eChannelType instead.
        /// </summary>
        private string m_strChannelType = "";
        public EChannelType m_eChannelType = EChannelType.ReadVoiceChannel;
        public int m_iChannelIndex = 0;
        /// <summary>
        /// Goes into every packet and, shown in hex, into the Task Manager title.
        /// </summary>
        public UInt64 m_iCardJumper = 0;

        /// <summary>
        /// True while selected; the selection color then overrides any LED color until
        /// SetSelect(false) or a click clears it.
        /// </summary>
        public bool m_bSelected = false;
        /// <summary>
        /// Last LED color. White means none, so SetDefaultColor falls back to the type color; any
        /// other value is restored as is.
        /// </summary>
        private Color m_cSavedColor = new Color();

        /// <summary>
        /// Set from GetIndexName and passed to the config and task windows; the same strings are
        /// the menu filters used in cmsDynamicItems_Opening.
        /// </summary>
        public string m_strIndexName = "";

        /// <summary>
        /// Icons stacked under the label by SetUIPng, one per subject and data-name pair.
        /// </summary>
        public List<PictureBox> m_listPng = new List<PictureBox>();

        private Color m_COLOR_RESET = Color.White;
        private Color m_COLOR_RED = Color.Red;
        private Color m_COLOR_GREEN = Color.Green;

        /// <summary>
        /// Every Selected color is LimeGreen, so a selected channel looks the same whatever its
        /// type.
        /// </summary>
        private Color m_COLOR_ReadVoiceChannel_Default = Color.Salmon;
        private Color m_COLOR_ReadVoiceChannel_Selected = Color.LimeGreen;
        private Color m_COLOR_ReadDataChannel_Default = Color.CornflowerBlue;
        private Color m_COLOR_ReadDataChannel_Selected = Color.LimeGreen;
        private Color m_COLOR_WriteVoiceChannel_Default = Color.Tomato;
        private Color m_COLOR_WriteVoiceChannel_Selected = Color.LimeGreen;
        private Color m_COLOR_WriteDataChannel_Default = Color.RoyalBlue;
        private Color m_COLOR_WriteDataChannel_Selected = Color.LimeGreen;

        /// <summary>
        /// The label shows the index plus one, so index 0 reads "1".
        /// </summary>
        public ucChannel(SubjectXmlDoc groups, UInt64 iCardJumper, int iChannelIndex, EChannelType eChType, string strChannelType, int iHookLevel, int iVoxLevel)
        {
            InitializeComponent();
            m_eChannelType = eChType;
            m_strIndexName = GetIndexName(eChType);
            m_XmlGroupSubjects = groups;
            m_strChannelType = strChannelType;
            m_iCardJumper = iCardJumper;
            m_iChannelIndex = iChannelIndex;
            m_iHookLevel = iHookLevel;
            m_iVoxLevel = iVoxLevel;
            lblIndex.Text = (iChannelIndex+1).ToString();
            // Must run before SetDefaultColor: the field starts as an empty Color, which is not
            // White, so without this reset the label would be given that empty color instead of
            // the type color.
            ResetsaveBackColor();
            SetDefaultColor();
        }

        /// <summary>
        /// Relays the task window's status with this channel attached, so one listener can serve
        /// many channels.
        /// </summary>
        private void M_frmTaskManager_m_evtTaskManagerStatus(bool bStatus)
        {
            if (m_eventTaskManagerStatusChannel != null)
                m_eventTaskManagerStatusChannel(this, bStatus);
        }

        /// <summary>
        /// Closes any open windows when the control is collected.
        /// </summary>
        ~ucChannel()
        {
            Stop();
        }

        /// <summary>
        /// Closes whichever of the three windows have been opened; data-entry forms in
        /// m_listFrmGetData are not closed here.
        /// </summary>
        public  void Stop()
        {
            if (m_frmShowConfig!=null)
            {
                m_frmShowConfig.Close();
            }

            if (m_frmShowInformation != null)
            {
                m_frmShowInformation.Close();
            }

            if (m_frmTaskManager != null)
            {
                m_frmTaskManager.Close();
            }
        }

        private void M_frmShowConfig_m_evtReset()
        {
            if (m_eventResetConfigChannel != null)
            {
                m_eventResetConfigChannel(this);
            }
        }

        /// <summary>
        /// The card and index from the window are not used; the request is always tagged with this
        /// control and config mode.
        /// </summary>
        private void M_frmShowConfig_m_evtRefresh(SubjectModel subject, UInt64 iCard, int iIndex)
        {
            if (m_eventReadConfigChannel != null)
            {
                m_eventReadConfigChannel(this, frmShowConfig.eMode.eConfigMode, subject);
            }
        }

        /// <summary>
        /// Same relay as the config window, but tagged with information mode so the reply is routed
        /// back to m_frmShowInformation.
        /// </summary>
        private void M_frmShowInformation_m_evtRefresh(SubjectModel subject, UInt64 iCard, int iIndex)
        {
            if (m_eventReadConfigChannel != null)
            {
                m_eventReadConfigChannel(this, frmShowConfig.eMode.eInformationMode, subject);
            }
        }

        /// <summary>
        /// ReadVoiceChannel maps to "Channel", and the other types map to their own names; these
        /// strings must equal the subjects' Index.Name for DynamicCmd to find them.
        /// </summary>
        private string GetIndexName(EChannelType eChType)
        {
            switch (eChType)
            {
                case EChannelType.ReadVoiceChannel:
                    return "Channel";                    
                case EChannelType.ReadDataChannel:
                    return "ReadDataChannel";
                case EChannelType.WriteVoiceChannel:
                    return "WriteVoiceChannel";
                case EChannelType.WriteDataChannel:
                    return "WriteDataChannel";
                default:
                    return "";
            }
        }

        public int GetIndexValue()
        {
            return m_iChannelIndex;
        }

        /// <summary>
        /// Routes a reply to the window of the given mode and to every open data form for the same
        /// subject object, then marks the current value in the "Command" submenu.
        /// </summary>
        public void UpdateConfigWindow(CMsgPacket packet, frmShowConfig.eMode mode)
        {
            try
            {
                // Any mode other than config goes to the information window.
                if (mode == frmShowConfig.eMode.eConfigMode)
                {
                    if (m_frmShowConfig != null)
                    {
                        m_frmShowConfig.Update(packet);
                    }
                }
                else
                {
                    if (m_frmShowInformation != null)
                    {
                        m_frmShowInformation.Update(packet);
                    }
                }
                // The object casts force reference comparison, so only forms opened for this exact
                // SubjectModel instance are updated.
                foreach (frmGetDataList f in m_listFrmGetData)
                {
                    if ((object)f.m_Subject == (object)packet.m_Subject)
                        f.Update(packet);
                }
                // Stops at the item tagged "NQ". DynamicCmd adds "Command" first when it exists,
                // so the loop usually ends on its first item. If the menu was never opened, tmi
                // stays null and the outer catch ends the call.
                ToolStripMenuItem tmi = null;
                for (int i = 0; i < cmsDynamicItems.Items.Count; i++)
                {
                    tmi = (ToolStripMenuItem)cmsDynamicItems.Items[i];
                    if (tmi.Tag.ToString() == "NQ")
                        break;
                }
                foreach (ToolStripMenuItem t in tmi.DropDown.Items)
                {
                    // Per-item catch: an item whose tag is not a subject, or a packet without
                    // data, skips only that item.
                    try
                    {
                        SubjectModel s1 = (SubjectModel)t.Tag;
                        if (s1.Name == packet.m_Subject.Name)
                        {
                            // Only subjects with Set_Ui_SendMessage and a single data field with
                            // fixed values were given a value submenu in DynamicCmd, so these
                            // checks find exactly those items.
                            FunctionsModel fm = s1.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                            if (fm != null)
                            {
                                if (s1.DataList.Count == 1)
                                {
                                    if (s1.DataList[0].ValidDataList.Count > 0)
                                    {
                                        // Puts the image on the value equal to the packet's first
                                        // data string and clears the rest; with values "0" and "1"
                                        // and a packet value of "1", only the "1" item is marked.
                                        for (int i = 0; i < t.DropDown.Items.Count; i++)
                                        {
                                            ValidDataModel v1 = (ValidDataModel)t.DropDown.Items[i].Tag;
                                            if (packet.m_listData[0].m_strValue == v1.Value)
                                            {
                                                t.DropDown.Items[i].Image = imageList1.Images[0];
                                            }
                                            else
                                            {
                                                t.DropDown.Items[i].Image = null;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                    catch { }
                }
            }
            catch
            {

            }
        }

        /// <summary>
        /// Keeps the color just applied by SetLedCommand so SetDefaultColor can restore it after
        /// deselection.
        /// </summary>
        private void SaveBackColor()
        {
            m_cSavedColor = lblIndex.BackColor;
        }

        private void ResetsaveBackColor()
        {
            m_cSavedColor = Color.White;
        }
        /// <summary>
        /// DoEvents repaints the label at once, but it also runs any queued messages, and so other
        /// handlers, before returning.
        /// </summary>
        private void SetColor(Color c)
        {
            lblIndex.BackColor = c;
            Application.DoEvents();
        }

        private void setSavedBackColor()
        {
            lblIndex.BackColor = m_cSavedColor;
        }

        /// <summary>
        /// Example: after SetLedCommand(4) saves red, deselecting restores red; after
        /// SetLedCommand(0) resets to White, the type color comes back.
        /// </summary>
        private void SetDefaultColor()
        {
            if (m_cSavedColor == Color.White)
            {
                switch (m_eChannelType)
                {
                    case EChannelType.ReadVoiceChannel:
                        SetColor(m_COLOR_ReadVoiceChannel_Default);
                        break;
                    case EChannelType.ReadDataChannel:
                        SetColor(m_COLOR_ReadDataChannel_Default);
                        break;
                    case EChannelType.WriteVoiceChannel:
                        SetColor(m_COLOR_WriteVoiceChannel_Default);
                        break;
                    case EChannelType.WriteDataChannel:
                        SetColor(m_COLOR_WriteDataChannel_Default);
                        break;
                }
            }
            else
            {
                setSavedBackColor();
            }
        }

        private void SetSelectColor()
        {
            switch (m_eChannelType)
            {
                case EChannelType.ReadVoiceChannel:
                    SetColor(m_COLOR_ReadVoiceChannel_Selected);
                    break;
                case EChannelType.ReadDataChannel:
                    SetColor(m_COLOR_ReadDataChannel_Selected);
                    break;
                case EChannelType.WriteVoiceChannel:
                    SetColor(m_COLOR_WriteVoiceChannel_Selected);
                    break;
                case EChannelType.WriteDataChannel:
                    SetColor(m_COLOR_WriteDataChannel_Selected);
                    break;
            }
        }

        /// <summary>
        /// Blink codes are shown as steady green or red. Each color is applied first and then
        /// saved, and code 0 clears the saved color. Codes outside 0 to 7 change nothing except the
        /// selection color.
        /// </summary>
        public void SetLedCommand(int iValue)
        {
            switch (iValue)
            {
                case 0://Off
                    ResetsaveBackColor();
                    SetDefaultColor();
                    break;
                case 1://Green
                    SetColor(m_COLOR_GREEN);
                    SaveBackColor();
                    break;
                case 2://Green Fast blink
                    SetColor(m_COLOR_GREEN);
                    SaveBackColor();
                    break;
                case 3://Green Slow blink
                    SetColor(m_COLOR_GREEN);
                    SaveBackColor();
                    break;
                case 4://Red
                    SetColor(m_COLOR_RED);
                    SaveBackColor();
                    break;
                case 5://Red Fast blink
                    SetColor(m_COLOR_RED);
                    SaveBackColor();
                    break;
                case 6://Red Slow blink
                    SetColor(m_COLOR_RED);
                    SaveBackColor();
                    break;
                case 7://Red Green blink
                    SetColor(m_COLOR_RED);
                    SaveBackColor();
                    break;
            }
            // Selection wins: the LED color is still saved, but the label shows the selection
            // color until deselected.
            if (m_bSelected)
                SetSelectColor();
        }

        public void ShowSignal(bool bHasVoxLevel)
        {
            if (m_eventShowSignal != null)
                m_eventShowSignal(this, bHasVoxLevel, m_iVoxLevel, m_strChannelType);
        }

        public void ShowDC(bool bHasHookLevel)
        {
            if (m_eventShowDC != null)
                m_eventShowDC(this, bHasHookLevel, m_iHookLevel);
        }

        /// <summary>
        /// Builds the "Command" and "Question" submenus from subjects in GroupList[0] only, keeping
        /// those whose Index.Name equals strFilter. A subject with both Set_Ui_SendMessage and
        /// Set_Ui_ForSpecificFuction appears twice under "Command"; the second item's Name marks it.
        /// </summary>
        private void DynamicCmd(string strFilter)
        {
            // Command and question items are gathered apart so each submenu can be sorted on its
            // own.
            List<ToolStripMenuItem> listQ = new List<ToolStripMenuItem>();
            List<ToolStripMenuItem> listNQ = new List<ToolStripMenuItem>();
            for (int i = 0; i < m_XmlGroupSubjects.GroupList[0].SubjectList.Count; i++)
            {
                // Only subjects whose Index.Name equals the channel's filter string are shown.
                if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].Index.Name == strFilter)
                {
                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.Count > 0)
                    {
                        FunctionsModel fm = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.FirstOrDefault(d=>d.Name == "Set_Ui_SendMessage");
                        if (fm != null)
                        {
                            ToolStripMenuItem cmsTemp0 = new ToolStripMenuItem();
                            cmsTemp0.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            cmsTemp0.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name;
                            listNQ.Add(cmsTemp0);
                            // A single data field with fixed values becomes a submenu whose items
                            // send that value through ValidData_Click; otherwise the subject item
                            // itself is clickable and goes to Subject_Click.
                            if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList.Count == 1 &&
                                    m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList.Count > 0)
							{
                                for (int j = 0; j < m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList.Count; j++)
								{
                                    ToolStripMenuItem cmsTemp1 = new ToolStripMenuItem();
                                    cmsTemp1.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList[j];
                                    cmsTemp1.Click += new EventHandler(ValidData_Click);
                                    cmsTemp0.DropDownItems.Add(cmsTemp1);
                                    cmsTemp1.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].DataList[0].ValidDataList[j].Name;
								}
								// Asks listeners for this subject's config each time the menu is
								// built; UpdateConfigWindow is what marks the current value in the
								// submenu built above.
								if (m_eventReadConfigChannel != null)
									m_eventReadConfigChannel(this, frmShowConfig.eMode.eConfigMode, m_XmlGroupSubjects.GroupList[0].SubjectList[i]);
							}
                            else
                            {
                                cmsTemp0.Click += new EventHandler(Subject_Click);
                            }
                        }

                        FunctionsModel fm1 = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_ForSpecificFuction");
                        if (fm1 != null)
                        {
                            ToolStripMenuItem cmsTemp01 = new ToolStripMenuItem();
                            cmsTemp01.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            cmsTemp01.Click += new EventHandler(Subject_Click);
                            cmsTemp01.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name;
                            // Subject_Click reads this Name to tell this item from the
                            // Set_Ui_SendMessage item with the same text.
                            cmsTemp01.Name = "Set_Ui_ForSpecificFuction";
                            listNQ.Add(cmsTemp01);
                        }

					}

                    if (m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendQuestionFunctionsList.Count > 0)
                    {
                        FunctionsModel fm = m_XmlGroupSubjects.GroupList[0].SubjectList[i].ClientSendQuestionFunctionsList.FirstOrDefault(d=>d.Name == "Get_Ui");
                        if (fm != null)
                        {                        
                            ToolStripMenuItem cmsTemp0 = new ToolStripMenuItem();
                            cmsTemp0.Tag = m_XmlGroupSubjects.GroupList[0].SubjectList[i];
                            cmsTemp0.Click += new EventHandler(Subject_Click);
                            // The trailing "?" is the only thing Subject_Click checks to choose
                            // the question path, so a subject name that already contains "?" takes
                            // that path as well.
                            cmsTemp0.Text = m_XmlGroupSubjects.GroupList[0].SubjectList[i].Name + "?";
                            listQ.Add(cmsTemp0);
                        }
                    }
                }
            }

            if (listNQ.Count > 0)
            {
                // OrderBy is a stable sort, so when a subject has both functions, its
                // Set_Ui_SendMessage item stays just before its Set_Ui_ForSpecificFuction item.
                listNQ = listNQ.OrderBy(i => i.Text).ToList();
                ToolStripMenuItem tmiNQ = new ToolStripMenuItem();
                // UpdateConfigWindow finds this submenu by the "NQ" tag.
                tmiNQ.Tag = "NQ";
                cmsDynamicItems.Items.Add(tmiNQ);
                tmiNQ.Text = "Command";
                for (int i = 0; i < listNQ.Count; i++)
                {
                    tmiNQ.DropDownItems.Add(listNQ[i]);
                }
                // No separator follows "Question", because cmsDynamicItems_Opening adds one before
                // the fixed items.
                ToolStripSeparator t1 = new ToolStripSeparator();
                cmsDynamicItems.Items.Add(t1);
            }

            if (listQ.Count > 0)
            {
                listQ = listQ.OrderBy(i => i.Text).ToList();
                ToolStripMenuItem tmiQ = new ToolStripMenuItem();
                tmiQ.Tag = "Q";
                cmsDynamicItems.Items.Add(tmiQ);
                tmiQ.Text = "Question";
                for (int i = 0; i < listQ.Count; i++)
                {
                    tmiQ.DropDownItems.Add(listQ[i]);
                }
            }
        }

        public delegate void SetUIPngDelagate(string strSubjetName, string strDataName, string strDataValue);
        /// <summary>
        /// Callable from any thread; Invoke runs the call again on the UI thread and waits for it
        /// to finish.
        /// </summary>
        public  void SetUIPng(string strSubjetName, string strDataName, string strDataValue)
        {
            if (this.InvokeRequired)
            {
                SetUIPngDelagate d = new SetUIPngDelagate(SetUIPng);
                this.Invoke(d, new object[] { strSubjetName, strDataName, strDataValue });
            }
            else
            {
                // The icon folder is png\subject\dataName under the application target path. If it
                // does not exist, the current icons are left as they are.
                string s = LanriLio.CGeneral.GetTarget () + "png\\" + strSubjetName + "\\" + strDataName + "\\";
                if (Directory.Exists(s))
                {
                    // All icons are detached first, then re-added below so they stack from the top
                    // again.
                    for (int i = 0; i < m_listPng.Count; i++)
                    {
                        this.Controls.Remove(m_listPng[i]);
                    }

                    // The old icon for this subject and data name is dropped even if no new file
                    // matches, so a value without an image clears its icon.
                    PictureBox p = m_listPng.FirstOrDefault(d => d.Name == strSubjetName && d.Tag.ToString() == strDataName);
                    if (p != null)
                        m_listPng.Remove(p);
                    this.Size = new Size(23, 23);
                    DirectoryInfo di = new DirectoryInfo(s);
                    // Takes the first file GetFiles returns whose name contains the value; the
                    // replaced icon goes to the end of the list and stacks last.
                    FileInfo[] files = di.GetFiles("*" + strDataValue + "*.*", SearchOption.TopDirectoryOnly);
                    if (files.Length > 0)
                    {
                        PictureBox PictureBox0 = new PictureBox();
                        PictureBox0.Name = strSubjetName;
                        PictureBox0.Tag = strDataName;
                        PictureBox0.Size = new Size(16, 16);
                        PictureBox0.Image = Image.FromFile(files[0].FullName);
                        m_listPng.Add(PictureBox0);
                    }
                    // Each icon is placed at the current bottom, and the control grows 16 pixels
                    // per icon. With two icons, the first sits at y 23 and the second at y 39, and
                    // the control ends 55 pixels high.
                    for (int i = 0; i < m_listPng.Count; i++)
                    {
                        m_listPng[i].Location = new Point(4, this.Height);
                        this.Size = new Size(this.Width, this.Height + 16);
                        this.Controls.Add(m_listPng[i]);
                    }
                }
            }
        }

        /// <summary>
        /// Only this path applies colors for selection; lblIndex_MouseDown changes just the flag.
        /// </summary>
        public void SetSelect(bool bSelected)
        {
            m_bSelected = bSelected;
            if (m_bSelected)
                SetSelectColor();
            else
                SetDefaultColor();
        }

        public bool m_bOnlinePlay = false;
        /// <summary>
        /// Shown only for read voice channels. The ninth packet argument is true here, as on the
        /// "?" path in Subject_Click, and the packet carries an empty data list.
        /// </summary>
        private void OnlinePlay_Click(object sender, EventArgs e)
        {
            m_bOnlinePlay = true;
            CMsgPacket packet = new CMsgPacket(null ,CMsgPacket.eTypeProject.TelsaRecorder,CMsgPacket.eTypeProject.TelsaRecorder, 
                m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, 76, m_iCardJumper, m_iChannelIndex, true, new List<CDataStructure>(), true);
            if (m_eventDynamicCommand != null)
            {
                m_eventDynamicCommand(packet, m_eChannelType, m_iChannelIndex, true, true);
            }

        }

        /// <summary>
        /// Each click creates a new window, and the field then refers to that newest one.
        /// </summary>
        private void ReadInformation_Click(object sender, EventArgs e)
        {
            m_frmShowInformation = new frmShowConfig(m_XmlGroupSubjects, m_strIndexName, this, frmShowConfig.eMode.eInformationMode);
            m_frmShowInformation.m_evtRefresh += new frmShowConfig.RefreshDelegate(M_frmShowInformation_m_evtRefresh);
            m_frmShowInformation.Show();
        }

        /// <summary>
        /// The title joins the card jumper in hex, the index name and the label text, which is the
        /// index plus one.
        /// </summary>
        private void TaskManager_Click(object sender, EventArgs e)
        {
            m_frmTaskManager = new frmTaskManager(m_XmlGroupSubjects, m_strIndexName, " Card " + CGeneral.ConvertToHex(m_iCardJumper) + " " + m_strIndexName + " " + lblIndex.Text);
            m_frmTaskManager.m_evtTaskManagerStatus += M_frmTaskManager_m_evtTaskManagerStatus;
            m_frmTaskManager.Show();
            // The window is shown before StartTaskManager is called on it.
            m_frmTaskManager.StartTaskManager();
        }

        /// <summary>
        /// Rows go to the task window only while it exists and has not been disposed.
        /// </summary>
        public void TaskManager(CMsgPacket packet)
        {
            if (m_frmTaskManager != null && !m_frmTaskManager.IsDisposed)
                m_frmTaskManager.UpdateRow(packet);
        }

        /// <summary>
        /// Both refresh and reset are relayed, so the listener can read or reset this channel's
        /// config.
        /// </summary>
        private void ReadConfig_Click(object sender, EventArgs e)
        {
            m_frmShowConfig = new frmShowConfig(m_XmlGroupSubjects, m_strIndexName, this, frmShowConfig.eMode.eConfigMode);
            m_frmShowConfig.m_evtRefresh += new frmShowConfig.RefreshDelegate(M_frmShowConfig_m_evtRefresh);
            m_frmShowConfig.m_evtReset += new frmShowConfig.ResetDelegate(M_frmShowConfig_m_evtReset);
            m_frmShowConfig.Show();
        }

        /// <summary>
        /// The sender sits in the value submenu, so OwnerItem is the subject item built in
        /// DynamicCmd. The packet carries one data entry: the subject's only field name with the
        /// chosen value and its name.
        /// </summary>
        private void ValidData_Click(object sender, EventArgs e)
        {
            ToolStripItem tsi = (ToolStripItem)sender;
            SubjectModel s1 = (SubjectModel)tsi.OwnerItem.Tag;
            ValidDataModel v1 = (ValidDataModel)tsi.Tag;
            List<CDataStructure> dataList = new List<CDataStructure>();
            dataList.Add(new CDataStructure(s1.DataList[0].Name, v1.Value, v1.Name, null));
            CMsgPacket packet = new CMsgPacket(null, CMsgPacket.eTypeProject.TelsaRecorder, CMsgPacket.eTypeProject.TelsaRecorder,
                m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, s1.Code, m_iCardJumper, m_iChannelIndex, false, dataList, true);
            if (m_eventDynamicCommand != null)
            {
                m_eventDynamicCommand(packet, m_eChannelType, m_iChannelIndex, true, true);
            }
        }

        /// <summary>
        /// Items with "?" send a question with an empty list. Otherwise, the Set_Ui_SendMessage item
        /// sends a command, collecting data first when needed, and the Set_Ui_ForSpecificFuction
        /// item sends with an empty list and both flags false.
        /// </summary>
        private void Subject_Click(object sender, EventArgs e)
        {
            ToolStripItem tsi = (ToolStripItem)sender;
            SubjectModel subject = (SubjectModel)tsi.Tag;
            List<CDataStructure> list = new List<CDataStructure>();
            if (!tsi.Text.Contains("?"))
            {
                FunctionsModel fm = subject.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_SendMessage");
                if (fm != null && tsi.Name != "Set_Ui_ForSpecificFuction")
                {
                    // A form is needed when there are several fields, or one field without fixed
                    // values; one field with fixed values uses a submenu and never reaches here.
                    // With no fields, the list stays empty.
                    if (subject.DataList.Count > 1 || (subject.DataList.Count == 1 && subject.DataList[0].ValidDataList.Count == 0))
                    {

                        frmGetDataList f = new frmGetDataList(subject);
                        f.m_evtClose += new frmGetDataList.delClose(F_m_evtClose);
                        m_listFrmGetData.Add(f);
                        // Fired before ShowDialog, because ShowDialog blocks until the form
                        // closes; UpdateConfigWindow can still route replies to the form through
                        // m_listFrmGetData meanwhile.
                        if (m_eventReadConfigChannel != null)
                            m_eventReadConfigChannel(this, frmShowConfig.eMode.eConfigMode, subject);


                        // Cancel sends nothing.
                        if (f.ShowDialog() == DialogResult.Cancel)
                            return;

                        list = f.m_listData;
                    }

                    CMsgPacket packet = new CMsgPacket(null, CMsgPacket.eTypeProject.TelsaRecorder, CMsgPacket.eTypeProject.TelsaRecorder,
                        m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, subject.Code, m_iCardJumper, m_iChannelIndex, false, list, true);
                    if (m_eventDynamicCommand != null)
                    {
                        m_eventDynamicCommand(packet, m_eChannelType, m_iChannelIndex, true, true);
                    }

                }
                // Both blocks are checked on every click, but the item Name means at most one of
                // them sends.
                FunctionsModel fm1 = subject.ClientSendNonQuestionFunctionsList.FirstOrDefault(d => d.Name == "Set_Ui_ForSpecificFuction");
                if (fm1 != null && tsi.Name == "Set_Ui_ForSpecificFuction")
                {
                    CMsgPacket packet = new CMsgPacket(null, CMsgPacket.eTypeProject.TelsaRecorder, CMsgPacket.eTypeProject.TelsaRecorder,
                        m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, subject.Code, m_iCardJumper, m_iChannelIndex, false, list, false);
                    if (m_eventDynamicCommand != null)
                    {
                        m_eventDynamicCommand(packet, m_eChannelType, m_iChannelIndex, false, false);
                    }
                }
            }
            else
            {
                // Question path: sent with an empty data list.
                CMsgPacket packet = new CMsgPacket(null, CMsgPacket.eTypeProject.TelsaRecorder, CMsgPacket.eTypeProject.TelsaRecorder,
                   m_XmlGroupSubjects.GroupList, CTFConst.m_GroupCode_TelsaRecorder, subject.Code, m_iCardJumper, m_iChannelIndex, true, list, true);
                if (m_eventDynamicCommand != null)
                {
                    m_eventDynamicCommand(packet, m_eChannelType, m_iChannelIndex, true, true);
                }
            }
        }

        /// <summary>
        /// Called when a data form closes, so UpdateConfigWindow stops updating it.
        /// </summary>
        private void F_m_evtClose(frmGetDataList f)
        {
            m_listFrmGetData.Remove(f);
        }

        /// <summary>
        /// The menu is cleared and rebuilt on every opening, so handlers are attached only to the
        /// new items. "Config", "Information" and "Task Manager" are always present, and "OnlinePlay" only on
        /// ReadVoiceChannel.
        /// </summary>
        private void cmsDynamicItems_Opening(object sender, CancelEventArgs e)
        {
            cmsDynamicItems.Items.Clear();
            switch (m_eChannelType)
            {
                case EChannelType.ReadVoiceChannel:
                    DynamicCmd("Channel");
                    break;
                case EChannelType.ReadDataChannel:
                    DynamicCmd("ReadDataChannel");
                    break;
                case EChannelType.WriteVoiceChannel:
                    DynamicCmd("WriteVoiceChannel");
                    break;
                case EChannelType.WriteDataChannel:
                    DynamicCmd("WriteDataChannel");
                    break;
            }

            // Added even when DynamicCmd added nothing, so the menu can then begin with a
            // separator.
            ToolStripSeparator t1 = new ToolStripSeparator();
            cmsDynamicItems.Items.Add(t1);
            ToolStripMenuItem tmiNQ = new ToolStripMenuItem();
            tmiNQ.Tag = "RC";
            tmiNQ.Click += new EventHandler(ReadConfig_Click);
            cmsDynamicItems.Items.Add(tmiNQ);
            tmiNQ.Text = "Config";

            ToolStripMenuItem tmiNQ1 = new ToolStripMenuItem();
            tmiNQ1.Tag = "RI";
            tmiNQ1.Click += new EventHandler(ReadInformation_Click);
            cmsDynamicItems.Items.Add(tmiNQ1);
            tmiNQ1.Text = "Information";

            ToolStripMenuItem tmiNQ3 = new ToolStripMenuItem();
            tmiNQ3.Tag = "TM";
            tmiNQ3.Click += new EventHandler(TaskManager_Click);
            cmsDynamicItems.Items.Add(tmiNQ3);
            tmiNQ3.Text = "Task Manager";

            if (m_eChannelType == EChannelType.ReadVoiceChannel)
            {
                ToolStripSeparator t2 = new ToolStripSeparator();
                cmsDynamicItems.Items.Add(t2);
                ToolStripMenuItem tmiNQ2 = new ToolStripMenuItem();
                tmiNQ2.Tag = "OP";
                tmiNQ2.Click += new EventHandler(OnlinePlay_Click);
                cmsDynamicItems.Items.Add(tmiNQ2);
                tmiNQ2.Text = "OnlinePlay";
            }

            // Reapplies the selection color after the menu build.
            if (m_bSelected)
                SetSelectColor();
        }

        /// <summary>
        /// Only the left button toggles selection; the right button opens the context menu that the
        /// designer attached to the label. Colors change only when a listener calls SetSelect.
        /// </summary>
        private void lblIndex_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == System.Windows.Forms.MouseButtons.Left)
            {
                if (m_bSelected)
                {
                    m_bSelected = false;
                }
                else
                {
                    m_bSelected = true;
                }
                if (m_eventSelectChannel != null)
                    m_eventSelectChannel(m_eChannelType, m_bSelected, m_iChannelIndex);
            }
        }
    }
}
