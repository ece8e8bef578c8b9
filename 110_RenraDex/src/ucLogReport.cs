/*
 * Shows one of three scrolling lists (log rows, message rows or packet rows), chosen by the mode
 * given to the constructor, and lets the user pause intake, clear, copy, save and search the list
 * on show. Rows arrive through AddLog, AddMessage and AddPacketLog, which can be called from any
 * thread, move onto the UI thread with Invoke, and drop rows while the control is paused; it
 * starts paused. In packet mode, a context menu decides which packets are kept: direction toggles
 * plus a Filtered Group tree of groups, category submenus and subjects. AddPacketLog checks the
 * direction first, then parses the packet to match its group and subject. The menu checks are
 * stored in Config\PacketLog.cfg beside the executing assembly, read once at construction and
 * rewritten when a subject item or one of six direction items changes. The search, arrow, refresh
 * and clear actions all share the search state: matched row positions and the current one.
 */
using LanriLio;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.IO;
using System.Reflection;

namespace RenraDex
{
    public partial class ucLogReport : UserControl
    {
        /// <summary>
        /// Whether incoming rows are kept (ePlay) or dropped (ePause); the play/pause button
        /// toggles it and every Add method reads it before touching a list.
        /// </summary>
        private enum enumShowMode
        {
            ePause = 0,
            ePlay = 1
        }

        /// <summary>
        /// Set once in the constructor; it picks which of the three lists is visible and which one
        /// every copy, save, search and clear action works on. Those actions use if/else chains, so
        /// any value other than eLog or eMessage is handled as ePacket.
        /// </summary>
        public enum enumUCMode
        {
            eLog = 0,
            eMessage = 1,
            ePacket = 2
        }

        /// <summary>
        /// Starts paused, and the constructor also calls Pause so the button image matches this
        /// state from the start.
        /// </summary>
        private enumShowMode m_ShowMode = enumShowMode.ePause;
        private enumUCMode m_UCMode = enumUCMode.eLog;
        /// <summary>
        /// Group and subject definitions passed in packet mode; CreatePacket hands their GroupList
        /// to every packet it parses. Stays null in the other modes or when no definitions were
        /// passed.
        /// </summary>
        CXmlStructure.SubjectXmlDoc m_GroupSubjects;

        /// <summary>
        /// Row positions in the visible list that matched the last search, in ascending order;
        /// DownSearch and UpSearch step through them.
        /// </summary>
        List<int> m_listSearchedIndex = new List<int>();
        /// <summary>
        /// Position in m_listSearchedIndex of the row last scrolled to. Search and refresh set it
        /// to -1, so the first DownSearch lands on 0.
        /// </summary>
        int m_iCurrentSearchIndex = 0;

        /// <summary>
        /// Two-slot history of controls handed to SetSelectedCtrl. Both slots start as distinct new
        /// Control instances, so CompareBeforeAndCurrentSelectedControl returns false until the
        /// same control has been set twice in a row.
        /// </summary>
        public Control m_ctrlBeforeSelected = new Control();
        public Control m_ctrlCurrentSelected = new Control();
        /// <summary>
        /// Root "All Group" switch of the filter tree. In packet mode with definitions it becomes
        /// item 0 of the Filtered Group menu, followed by a separator, so group items start at
        /// index 2; every loop over that menu starts at 2 for this reason.
        /// </summary>
        ToolStripMenuItem gAll = new ToolStripMenuItem();

        /// <summary>
        /// groupSubject is used only in ePacket mode. InitializeComponent must run first because
        /// Pause and the visibility switches use the designer's controls. The three lists sit in
        /// one panel, each filling it, so hiding two leaves the chosen one in full view.
        /// </summary>
        public ucLogReport(enumUCMode mode, CXmlStructure.SubjectXmlDoc groupSubject = null)
        {
            InitializeComponent();

            m_UCMode = mode;

            // Nothing can have subscribed to m_evtSend yet, so this only sets the paused state and
            // the play image; no STOP! is sent.
            Pause();

            if (m_UCMode == enumUCMode.eLog)
            {
                lvLog.Visible = true;
                lvMessage.Visible = false;
                lvPacketLog.Visible = false;
            }
            else if (m_UCMode == enumUCMode.eMessage)
            {
                lvLog.Visible = false;
                lvMessage.Visible = true;
                lvPacketLog.Visible = false;
            }
            else
            {
                // The menu has to exist before the saved config is applied, because reading
                // matches saved tags against the tags of these menu items.
                LoadPacketMenu(groupSubject);
                InitPacketTabConfig();

                lvLog.Visible = false;
                lvMessage.Visible = false;
                lvPacketLog.Visible = true;
            }
        }

        #region LoadPacketMenu
        /// <summary>
        /// Builds the Filtered Group tree in a fixed shape that ReadPacketTabConfig,
        /// WritePacketConfig, SAll_CheckedChanged and GetPacketLogFiltering all rely on by
        /// position. In each group, item 0 is All Subjects, item 1 is a separator, and items 2 to 9
        /// are the eight category submenus in this order: Service, Card, Channel, Write Voice
        /// Channel, Read Data Channel, Write Data Channel, Read Buffer, Write Buffer. With null
        /// groups nothing is added, not even gAll.
        /// </summary>
        private void LoadPacketMenu(CXmlStructure.SubjectXmlDoc groups)
        {
            if (groups != null)
            {
                m_GroupSubjects = groups;
                gAll.CheckOnClick = true;
                gAll.Text = "All Group";
                gAll.CheckedChanged += GAll_CheckedChanged;
                filteredGroupToolStripMenuItem.DropDownItems.Add(gAll);
                ToolStripItem m0 = new ToolStripSeparator();
                filteredGroupToolStripMenuItem.DropDownItems.Add(m0);
                // Groups here, and subjects below, are listed in name order. Items are identified
                // by tag, not by position, so this ordering has no effect on the saved config.
                List<CXmlStructure.GroupModel> listGroup = groups.GroupList.OrderBy(c => c.Name).ToList();
                for (int g = 0; g < listGroup.Count; g++)
                {
                    ToolStripMenuItem m1 = new ToolStripMenuItem();
                    // The group tag holds the code value itself, and every comparison goes through
                    // ToString. So a code of 2 is matched as "2" in the config, while the menu
                    // text shows "002".
                    m1.Tag = listGroup[g].Code.Value;
                    m1.Text = listGroup[g].Code.Value.ToString("000") + " | " + listGroup[g].Name;
                    filteredGroupToolStripMenuItem.DropDownItems.Add(m1);

                    // Per-group switch. Its tag repeats the group code so that SAll_CheckedChanged
                    // can find the group menu it belongs to.
                    ToolStripMenuItem all = new ToolStripMenuItem();
                    all.CheckOnClick = true;
                    all.Tag = listGroup[g].Code.Value;
                    all.Text = "All Subjects";
                    all.CheckedChanged += SAll_CheckedChanged;
                    m1.DropDownItems.Add(all);
                    ToolStripItem m2 = new ToolStripSeparator();
                    m1.DropDownItems.Add(m2);

                    // All eight category submenus are added to every group, even when empty, and
                    // start hidden; one turns visible only when a subject is placed in it. Because
                    // all eight are always present, indices 2 to 9 mean the same category in every
                    // group.
                    ToolStripMenuItem m2_0 = new ToolStripMenuItem();
                    m2_0.Visible = false;
                    m2_0.Text = "Service";
                    m1.DropDownItems.Add(m2_0);
                    ToolStripMenuItem m2_1 = new ToolStripMenuItem();
                    m2_1.Visible = false;
                    m2_1.Text = "Card";
                    m1.DropDownItems.Add(m2_1);
                    ToolStripMenuItem m2_2 = new ToolStripMenuItem();
                    m2_2.Visible = false;
                    m2_2.Text = "Channel";
                    m1.DropDownItems.Add(m2_2);
                    ToolStripMenuItem m2_3 = new ToolStripMenuItem();
                    m2_3.Visible = false;
                    m2_3.Text = "Write Voice Channel";
                    m1.DropDownItems.Add(m2_3);
                    ToolStripMenuItem m2_4 = new ToolStripMenuItem();
                    m2_4.Visible = false;
                    m2_4.Text = "Read Data Channel";
                    m1.DropDownItems.Add(m2_4);
                    ToolStripMenuItem m2_5 = new ToolStripMenuItem();
                    m2_5.Visible = false;
                    m2_5.Text = "Write Data Channel";
                    m1.DropDownItems.Add(m2_5);
                    ToolStripMenuItem m2_6 = new ToolStripMenuItem();
                    m2_6.Visible = false;
                    m2_6.Text = "Read Buffer";
                    m1.DropDownItems.Add(m2_6);
                    ToolStripMenuItem m2_7 = new ToolStripMenuItem();
                    m2_7.Visible = false;
                    m2_7.Text = "Write Buffer";
                    m1.DropDownItems.Add(m2_7);

                    List<CXmlStructure.SubjectModel> listSubjects = listGroup[g].SubjectList.OrderBy(c => c.Name).ToList();
                    for (int s = 0; s < listSubjects.Count; s++)
                    {
                        ToolStripMenuItem m3 = new ToolStripMenuItem();
                        m3.CheckOnClick = true;
                        // The subject tag is the code as a string. This is the form written to and
                        // read from the config, and the form compared with a parsed packet's
                        // subject code.
                        m3.Tag = string.Format("{0}", listSubjects[s].Code);
                        m3.Text = listSubjects[s].Code.ToString("000") + " | " + listSubjects[s].Name;
                        m3.CheckedChanged += M_CheckedChanged;

                        // A subject with no category name is filed under Card. The name is written
                        // back into the definition object held in m_GroupSubjects, so later users
                        // of that subject see Card too.
                        if (listSubjects[s].Index.Name == null)
                        {
                            listSubjects[s].Index.Name = "Card";
                        }

                        //add to designated subject tab depending on subject name
                        switch (listSubjects[s].Index.Name)
                        {
                            // Cases use the raw category names (WriteVoiceChannel, RdBuffer and so
                            // on), not the menu texts. A name outside these eight matches no case,
                            // so that subject gets no menu item and can never be checked or saved.
                            case "Service":
                                m2_0.DropDownItems.Add(m3);
                                m2_0.Visible = true;
                                break;

                            case "Card":
                                m2_1.DropDownItems.Add(m3);
                                m2_1.Visible = true;
                                break;

                            case "Channel":
                                m2_2.DropDownItems.Add(m3);
                                m2_2.Visible = true;
                                break;

                            case "WriteVoiceChannel":
                                m2_3.DropDownItems.Add(m3);
                                m2_3.Visible = true;
                                break;

                            case "ReadDataChannel":
                                m2_4.DropDownItems.Add(m3);
                                m2_4.Visible = true;
                                break;

                            case "WriteDataChannel":
                                m2_5.DropDownItems.Add(m3);
                                m2_5.Visible = true;
                                break;

                            case "RdBuffer":
                                m2_6.DropDownItems.Add(m3);
                                m2_6.Visible = true;
                                break;

                            case "WrBuffer":
                                m2_7.DropDownItems.Add(m3);
                                m2_7.Visible = true;
                                break;
                        }
                    }
                }
            }

        }

        /// <summary>
        /// Copies a group's All Subjects check onto every subject item in that group's category
        /// submenus. The group is found by tag string, scanning from index 2 past gAll and its
        /// separator; the inner loop also starts at 2, past All Subjects and its separator. Each
        /// subject whose state changes raises M_CheckedChanged, so the config is rewritten once per
        /// changed subject. Clearing All Subjects also clears subjects that were checked one by
        /// one.
        /// </summary>
        private void SAll_CheckedChanged(object sender, EventArgs e)
        {
            ToolStripMenuItem ti = (ToolStripMenuItem)sender;
            for (int g = 2; g < filteredGroupToolStripMenuItem.DropDownItems.Count; g++)
            {
                ToolStripMenuItem groupMenu = (ToolStripMenuItem)filteredGroupToolStripMenuItem.DropDownItems[g];
                if (ti.Tag.ToString() == groupMenu.Tag.ToString())
                {
                    for (int subc = 2; subc < groupMenu.DropDownItems.Count; subc++)
                    {
                        ToolStripMenuItem subcMenu = (ToolStripMenuItem)groupMenu.DropDownItems[subc];
     	                foreach(ToolStripMenuItem m in subcMenu.DropDownItems)
                        {
                            m.Checked = ti.Checked;
                        }
                    }
                    // Each group tag is taken to occur once, so the scan stops at the first match.
                    break;
                }
            }
        }

        /// <summary>
        /// Pushes the root check onto each group's All Subjects item (index 0). Each of those
        /// raises SAll_CheckedChanged, which then checks or clears every subject. Neither gAll nor
        /// All Subjects writes the config itself; the file is rewritten only through the subject
        /// items' handlers.
        /// </summary>
        private void GAll_CheckedChanged(object sender, EventArgs e)
        {
            ToolStripMenuItem ti = (ToolStripMenuItem)sender;
            
            for (int g = 2; g < filteredGroupToolStripMenuItem.DropDownItems.Count; g++)
            {
                ToolStripMenuItem groupMenu = (ToolStripMenuItem)filteredGroupToolStripMenuItem.DropDownItems[g];
                ((ToolStripMenuItem)groupMenu.DropDownItems[0]).Checked = ti.Checked;    
            }
        }

        /// <summary>
        /// Shared handler for every subject item and, through InitializeComponent, for six
        /// direction items; the Service To Client Text item reaches it through CheckStateChanged,
        /// and the two Card/Client directions have no handler. It saves the whole current menu
        /// state, not just the item that changed.
        /// </summary>
        private void M_CheckedChanged(object sender, EventArgs e)
        {
            string strPath = GetTarget() + "Config\\PacketLog.cfg";
            WritePacketConfig(strPath);
        }

        #region PacketLog Config.
        /// <summary>
        /// Runs once in packet mode, after the menu is built. With no saved file, all groups are
        /// switched on: gAll is checked, the cascade runs, and a file is written. The direction
        /// items stay unchecked, so no packet rows appear until a direction is enabled.
        /// </summary>
        private void InitPacketTabConfig()
        {
            // The folder is created here so that this method and every later check change have
            // somewhere to write the config.
            if (!Directory.Exists(GetTarget() + "Config\\"))
            {
                Directory.CreateDirectory(GetTarget() + "Config\\");
            }
            string strPath = GetTarget() + "Config\\PacketLog.cfg";
            if (File.Exists(strPath))
            {
                ReadPacketTabConfig(strPath);
            }
            else
            {
                // When LoadPacketMenu attached GAll_CheckedChanged, setting Checked has already
                // run the cascade; the direct call runs it again with nothing left to change.
                gAll.Checked = true;
                GAll_CheckedChanged(gAll, null);
                WritePacketConfig(strPath);
            }
        }

        /// <summary>
        /// Applies the saved config to the menu. Keys with value 1, and the group entries, only
        /// ever check items; nothing is unchecked, so the result depends on every item starting
        /// unchecked. Any exception is swallowed, and whatever was applied before it stays in
        /// place.
        /// </summary>
        private void ReadPacketTabConfig(string strFilePath)
        {
            try
            {
                // The file is read whole first: setting Checked here raises CheckedChanged, and
                // those handlers write the config file.
                StringReader sr = new StringReader(File.ReadAllText(strFilePath));
                // Reads the nine lines that WritePacketConfig produces; each is matched by key, so
                // their order does not matter. With fewer than nine lines, ReadLine returns null
                // and the Split throws into the catch, after the earlier lines have taken effect.
                for (int count = 0; count < 9; count++)
                {
                    string strLine = sr.ReadLine();
                    // A line with no colon, or with more than one, splits into other than two
                    // parts and is skipped. Unknown keys fall through the switch.
                    string[] aSplit = strLine.Split(':');
                    if (aSplit.Length == 2)
                    {
                        switch (aSplit[0])
                        {
                            case "CardToService_Text":
                                if (aSplit[1] == "1")
                                {
                                    CardToServiceTextToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "CardToService_Binary":
                                if (aSplit[1] == "1")
                                {
                                    CardToServiceBinaryToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "ServiceToCard_Text":
                                if (aSplit[1] == "1")
                                {
                                    ServiceToCardTextToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "ServiceToCard_Binary":
                                if (aSplit[1] == "1")
                                {
                                    ServiceToCardBinaryToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "ServiceToClient_Text":
                                if (aSplit[1] == "1")
                                {
                                    ServiceToClientTextToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "ServiceToClient_Binary":
                                if (aSplit[1] == "1")
                                {
                                    ServiceToClientBinaryToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "ClientToService_Text":
                                if (aSplit[1] == "1")
                                {
                                    ClientToServiceTextToolStripMenuItem.Checked = true;
                                }
                                break;
                            case "ClientToService_Binary":
                                if (aSplit[1] == "1")
                                {
                                    ClientToServiceBinaryToolStripMenuItem.Checked = true;
                                }
                                break;


                            // Value format, as WritePacketConfig writes it: either All, or entries
                            // joined by | of the form groupTag>subjects, where subjects is All or
                            // subject tags joined by &. Example: 1>All|2>5&7|3> checks All
                            // Subjects in group 1, subjects 5 and 7 in group 2, and nothing in
                            // group 3.
                            case "FilteredGroup":
                                // Checking gAll cascades through GAll_CheckedChanged and
                                // SAll_CheckedChanged to every subject, rewriting the config as
                                // each subject changes.
                                if (aSplit[1] == "All")
                                    gAll.Checked = true;
                                else
                                {
                                    string[] groups = aSplit[1].Split('|');
                                    if (groups.Length > 0)
                                    {
                                        foreach (string strGrp in groups)
                                        {
                                            string[] aGroup = strGrp.Split('>');
                                            if (aGroup.Length == 2)
                                            {
                                                // An empty list after > comes from a group with
                                                // nothing checked and leaves that group untouched.
                                                if (aGroup[1].Length > 0)
                                                {
                                                    // Finds the group menu whose tag equals the saved
                                                    // code, scanning from index 2 past gAll and its
                                                    // separator.
                                                    for (int g = 2; g < filteredGroupToolStripMenuItem.DropDownItems.Count; g++)
                                                    {
                                                        if (filteredGroupToolStripMenuItem.DropDownItems[g].Tag.ToString() == aGroup[0])
                                                        {
                                                            ToolStripMenuItem Group = (ToolStripMenuItem)filteredGroupToolStripMenuItem.DropDownItems[g];
                                                            // A saved All checks the group's All Subjects item,
                                                            // and its handler then checks each subject of that
                                                            // group.
                                                            if (aGroup[1] == "All")
                                                            {
                                                                ((ToolStripMenuItem)Group.DropDownItems[0]).Checked = true;
                                                            }
                                                            else
                                                            {
                                                                // The saved codes do not record their category, so
                                                                // each code is looked up in all eight category
                                                                // submenus (indices 2 to 9), and every item with
                                                                // that tag is checked.
                                                                string[] aSubjects = aGroup[1].Split('&');
                                                                foreach (string strSubc in aSubjects)
                                                                {
                                                                    //Check in Services tab
                                                                    ToolStripMenuItem tabMenu = (ToolStripMenuItem)Group.DropDownItems[2];
                                                                    for (int subc = 0; subc < tabMenu.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in Card tab
                                                                    ToolStripMenuItem tabMenu2 = (ToolStripMenuItem)Group.DropDownItems[3];
                                                                    for (int subc = 0; subc < tabMenu2.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu2.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu2.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in Channel tab
                                                                    ToolStripMenuItem tabMenu3 = (ToolStripMenuItem)Group.DropDownItems[4];
                                                                    for (int subc = 0; subc < tabMenu3.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu3.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu3.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in WriteVoiceChannel tab
                                                                    ToolStripMenuItem tabMenu4 = (ToolStripMenuItem)Group.DropDownItems[5];
                                                                    for (int subc = 0; subc < tabMenu4.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu4.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu4.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in ReadDataChannel tab
                                                                    ToolStripMenuItem tabMenu5 = (ToolStripMenuItem)Group.DropDownItems[6];
                                                                    for (int subc = 0; subc < tabMenu5.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu5.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu5.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in WriteDataChannel tab
                                                                    ToolStripMenuItem tabMenu6 = (ToolStripMenuItem)Group.DropDownItems[7];
                                                                    for (int subc = 0; subc < tabMenu6.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu6.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu6.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in RdBuffer tab
                                                                    ToolStripMenuItem tabMenu7 = (ToolStripMenuItem)Group.DropDownItems[8];
                                                                    for (int subc = 0; subc < tabMenu7.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu7.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu7.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                    //Check in WrBuffer tab
                                                                    ToolStripMenuItem tabMenu8 = (ToolStripMenuItem)Group.DropDownItems[9];
                                                                    for (int subc = 0; subc < tabMenu8.DropDownItems.Count; subc++)
                                                                    {
                                                                        if (tabMenu8.DropDownItems[subc].Tag.ToString() == strSubc)
                                                                        {
                                                                            ((ToolStripMenuItem)tabMenu8.DropDownItems[subc]).Checked = true;
                                                                        }
                                                                    }

                                                                }
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                                break;
                        }
                    }
                }
                sr.Close();
            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// Overwrites the config with nine lines: eight direction flags as Key:1 or Key:0, then the
        /// FilteredGroup line. The Card To Client and Client To Card items are not written. Every
        /// exception is swallowed.
        /// </summary>
        private void WritePacketConfig(string strFilePath)
        {
            try
            {
                StreamWriter sw = new StreamWriter(strFilePath);
                // For each direction the Text flag comes before the Binary flag; the reader
                // matches by key, so this order is not required by it.
                if (CardToServiceTextToolStripMenuItem.Checked)
                {
                    sw.WriteLine("CardToService_Text:1");
                }
                else
                {
                    sw.WriteLine("CardToService_Text:0");
                }
                if (CardToServiceBinaryToolStripMenuItem.Checked)
                {
                    sw.WriteLine("CardToService_Binary:1");
                }
                else
                {
                    sw.WriteLine("CardToService_Binary:0");
                }
                if (ServiceToCardTextToolStripMenuItem.Checked)
                {
                    sw.WriteLine("ServiceToCard_Text:1");
                }
                else
                {
                    sw.WriteLine("ServiceToCard_Text:0");
                }
                if (ServiceToCardBinaryToolStripMenuItem.Checked)
                {
                    sw.WriteLine("ServiceToCard_Binary:1");
                }
                else
                {
                    sw.WriteLine("ServiceToCard_Binary:0");
                }
                if (ServiceToClientTextToolStripMenuItem.Checked)
                {
                    sw.WriteLine("ServiceToClient_Text:1");
                }
                else
                {
                    sw.WriteLine("ServiceToClient_Text:0");
                }
                if (ServiceToClientBinaryToolStripMenuItem.Checked)
                {
                    sw.WriteLine("ServiceToClient_Binary:1");
                }
                else
                {
                    sw.WriteLine("ServiceToClient_Binary:0");
                }
                if (ClientToServiceTextToolStripMenuItem.Checked)
                {
                    sw.WriteLine("ClientToService_Text:1");
                }
                else
                {
                    sw.WriteLine("ClientToService_Text:0");
                }
                if (ClientToServiceBinaryToolStripMenuItem.Checked)
                {
                    sw.WriteLine("ClientToService_Binary:1");
                }
                else
                {
                    sw.WriteLine("ClientToService_Binary:0");
                }

                // With gAll checked, the per-group detail is left out, because reading All checks
                // gAll and its cascade rebuilds everything.
                if (gAll.Checked)
                {
                    sw.WriteLine("FilteredGroup:All");
                }
                else
                {
                    // Built as tag>selection for each group, with entries joined by |. Every group
                    // from index 2 on gets an entry, even one with nothing checked, for example
                    // 3>.
                    string strGroup = "";
                    for (int g = 2; g < filteredGroupToolStripMenuItem.DropDownItems.Count; g++)
                    {
                        ToolStripMenuItem Group = (ToolStripMenuItem)filteredGroupToolStripMenuItem.DropDownItems[g];
                        if (strGroup.Length > 0)
                            strGroup += "|";
                        strGroup = strGroup + Group.Tag.ToString() + ">";

                        // A checked All Subjects writes All instead of listing the group's
                        // subjects.
                        ToolStripMenuItem GAll = (ToolStripMenuItem)Group.DropDownItems[0];
                        if (GAll.Checked)
                        {
                            strGroup += "All";
                        }
                        else
                        {
                            // MAIN TABS i.e Service, Card, Channels, etc...
                            ToolStripMenuItem mmServices = (ToolStripMenuItem)Group.DropDownItems[2];
                            // Service codes come first and are appended directly after the >, so
                            // they need no leading &.
                            string strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmServices.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmServices.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmServices.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += strSubc;

                            ToolStripMenuItem mmCard = (ToolStripMenuItem)Group.DropDownItems[3];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmCard.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmCard.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmCard.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            // Each later category adds a leading & only when it has codes and the
                            // group text no longer ends in >. Example: no Service codes and Card
                            // codes 5 and 7 give 2>5&7; Channel code 9 then gives 2>5&7&9.
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;

                            ToolStripMenuItem mmChannel = (ToolStripMenuItem)Group.DropDownItems[4];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmChannel.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmChannel.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmChannel.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;

                            ToolStripMenuItem mmWVChannel = (ToolStripMenuItem)Group.DropDownItems[5];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmWVChannel.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmWVChannel.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmWVChannel.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;

                            ToolStripMenuItem mmRDChannel = (ToolStripMenuItem)Group.DropDownItems[6];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmRDChannel.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmRDChannel.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmRDChannel.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;

                            ToolStripMenuItem mmWDChannel = (ToolStripMenuItem)Group.DropDownItems[7];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmWDChannel.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmWDChannel.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmWDChannel.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;

                            ToolStripMenuItem mmRDBuf = (ToolStripMenuItem)Group.DropDownItems[8];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmRDBuf.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmRDBuf.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmRDBuf.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;

                            ToolStripMenuItem mmWDBuf = (ToolStripMenuItem)Group.DropDownItems[9];
                            strSubc = "";
                            for (int subcIndex = 0; subcIndex < mmWDBuf.DropDownItems.Count; subcIndex++)
                            {
                                if (((ToolStripMenuItem)mmWDBuf.DropDownItems[subcIndex]).Checked)
                                {
                                    if (strSubc.Length > 0) strSubc += "&";
                                    strSubc += (((ToolStripMenuItem)mmWDBuf.DropDownItems[subcIndex]).Tag?.ToString());
                                }
                            }
                            strGroup += (strSubc.Length > 0 && !strGroup.EndsWith(">") ? "&" : "") + strSubc;
                        }
                    }
                    sw.WriteLine("FilteredGroup:" + strGroup);
                }
                sw.Close();
            }
            catch (Exception ex)
            {

            }
        }

        #endregion
        #endregion

        #region Common
        /// <summary>
        /// Returns the folder of the assembly holding this code, ending in one backslash so callers
        /// can append Config\ directly. For an assembly in a drive root the folder already ends in
        /// a backslash, and none is added.
        /// </summary>
        private string GetTarget()
        {
            string path = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            if (path[path.Length - 1] != '\\')
            {
                path += "\\";
            }
            return path;
        }

        /// <summary>
        /// Maps a packet's direction and form to the check of the matching menu item. The names
        /// must be exactly Card, Service or Client, case-sensitive. Example: from Service, to
        /// Client, with bBinary false, returns the Service To Client Text check. Any other pair,
        /// such as Card to Card, returns false, so that packet is never shown.
        /// </summary>
        private bool GetPacketLogVisible(string strFrom, string strTo, bool bBinary)
        {
            string csCard = "Card";
            string csService = "Service";
            string csClient = "Client";
            if (strFrom == csCard && strTo == csService && bBinary == true)
            {
                return CardToServiceBinaryToolStripMenuItem.Checked;
            }
            else if (strFrom == csCard && strTo == csService && bBinary == false)
            {
                return CardToServiceTextToolStripMenuItem.Checked;
            }
            else if (strFrom == csService && strTo == csCard && bBinary == true)
            {
                return ServiceToCardBinaryToolStripMenuItem.Checked;
            }
            else if (strFrom == csService && strTo == csCard && bBinary == false)
            {
                return ServiceToCardTextToolStripMenuItem.Checked;
            }
            else if (strFrom == csService && strTo == csClient && bBinary == true)
            {
                return ServiceToClientBinaryToolStripMenuItem.Checked;
            }
            else if (strFrom == csService && strTo == csClient && bBinary == false)
            {
                return ServiceToClientTextToolStripMenuItem.Checked;
            }
            else if (strFrom == csClient && strTo == csService && bBinary == true)
            {
                return ClientToServiceBinaryToolStripMenuItem.Checked;
            }
            else if (strFrom == csClient && strTo == csService && bBinary == false)
            {
                return ClientToServiceTextToolStripMenuItem.Checked;
            }
            else if (strFrom == csCard && strTo == csClient && bBinary == true)
            {
                return CardToClientBinaryToolStripMenuItem.Checked;
            }
            else if (strFrom == csCard && strTo == csClient && bBinary == false)
            {
                return CardToClientextToolStripMenuItem.Checked;
            }
            else if (strFrom == csClient && strTo == csCard && bBinary == true)
            {
                return ClientToCardBinaryToolStripMenuItem.Checked;
            }
            else if (strFrom == csClient && strTo == csCard && bBinary == false)
            {
                return ClientToCardTextToolStripMenuItem.Checked;
            }
            else return false;
        }

        /// <summary>
        /// Parses a logged packet for filtering. A binary log must contain exactly one |. The left
        /// part, with any Card: prefix removed, goes through CGeneral.ConvertToUInt64; the right
        /// part, trimmed and with its dots removed, goes through CGeneral.ConvertToBinaryArray.
        /// Example: Card:12|01.02.03 gives 12 and 010203 before conversion. A text log is passed
        /// whole. Both forms build the packet against m_GroupSubjects.GroupList.
        /// </summary>
        private CMsgPacket CreatePacket(bool bBinary, string strLog)
        {
            if (bBinary == true)
            {
                string[] a0 = strLog.Split('|');
                if (a0.Length == 2)
                {
                    byte[] aBytes = CGeneral.ConvertToBinaryArray(a0[1].Trim().Replace(".", ""));
                    bool bErr = true;
                    string strData = a0[0].Replace("Card:", "");
                    CMsgPacket pkt = new CMsgPacket(null, CMsgPacket.eTypeProject.eCard, CMsgPacket.eTypeProject.eCard, m_GroupSubjects.GroupList, aBytes, CGeneral.ConvertToUInt64(strData), ref bErr, true);
                    return pkt;
                }
            }
            else
            {
                CMsgPacket pkt = new CMsgPacket(null, CMsgPacket.eTypeProject.eCard, CMsgPacket.eTypeProject.eCard, m_GroupSubjects.GroupList, strLog, true);
                return pkt;
            }
            // Reached only for a binary log that does not split into exactly two parts;
            // GetPacketLogFiltering treats null as not passing.
            return null;
        }

        /// <summary>
        /// Decides whether a packet passes the group and subject filter. A checked gAll returns
        /// true at once, without parsing. Otherwise the packet is parsed and matched to a group
        /// menu by code. If that group's All Subjects is checked, the packet passes. If not, it
        /// passes only when a checked item in the submenu for its subject's category carries the
        /// subject's code as tag. An unknown group, a null packet or any exception gives false.
        /// </summary>
        private bool GetPacketLogFiltering(string strLog, bool bBinary)
        {
            if (gAll.Checked) return true;
            else
            {
                try
                {
                    CMsgPacket pkt = CreatePacket(bBinary, strLog);
                    if (pkt != null)
                    {
                        for (int g = 2; g < filteredGroupToolStripMenuItem.DropDownItems.Count; g++)
                        {
                            ToolStripMenuItem Group = (ToolStripMenuItem)filteredGroupToolStripMenuItem.DropDownItems[g];
                            // The group tag holds the code value, so both sides are the ToString
                            // of the same kind of number.
                            if (pkt.m_Group.Code.Value.ToString() == Group.Tag.ToString())
                            {
                                ToolStripMenuItem GAll = (ToolStripMenuItem)Group.DropDownItems[0];
                                if (GAll.Checked) return true;
                                else
                                {
                                    // Category names map to the fixed submenu positions set up in
                                    // LoadPacketMenu. An unmatched name leaves index 0, the All
                                    // Subjects item, which has no drop-down items, so the loop
                                    // below finds nothing and the packet is dropped.
                                    int iIndex = 0;

                                    switch (pkt.m_Subject.Index.Name)
                                    {
                                        case "Service":
                                            iIndex = 2;
                                            break;

                                        case "Card":
                                            iIndex = 3;
                                            break;
                                        case "Channel":
                                            iIndex = 4;
                                            break;
                                        case "WriteVoiceChannel":
                                            iIndex = 5;
                                            break;
                                        case "ReadDataChannel":
                                            iIndex = 6;
                                            break;
                                        case "WriteDataChannel":
                                            iIndex = 7;
                                            break;
                                        case "RdBuffer":
                                            iIndex = 8;
                                            break;
                                        case "WrBuffer":
                                            iIndex = 9;
                                            break;
                                    }

                                    ToolStripMenuItem Subject = (ToolStripMenuItem)Group.DropDownItems[iIndex];
                                    for (int subc = 0; subc < Subject.DropDownItems.Count; subc++)
                                    {
                                        ToolStripMenuItem Subc = (ToolStripMenuItem)Subject.DropDownItems[subc];
                                        if (Subc.Checked)
                                        {
                                            // Subject tags were built with {0} formatting of the
                                            // code, so they compare equal to the code's ToString.
                                            if (Subc.Tag.ToString() == pkt.m_Subject.Code.ToString())
                                            {
                                                return true;
                                            }
                                        }
                                    }
                                }
                                // The packet's group was found but did not let it through; tags
                                // occur once, so no later group can match.
                                break;
                            }
                        }
                    }
                }
                catch
                {

                }
                return false;
            }
        }
        #endregion

        #region Events
        /// <summary>
        /// Raised with START! when intake is switched on and STOP! when it is switched off. With no
        /// subscriber, nothing is raised.
        /// </summary>
        public event delSend m_evtSend;

        public delegate void delSend(string strMsg);

        /// <summary>
        /// Toggles between keeping and dropping incoming rows; rows that arrive while paused are
        /// not queued.
        /// </summary>
        private void btnPlayPause_Click(object sender, EventArgs e)
        {
            switch (m_ShowMode)
            {
                case enumShowMode.ePlay:
                    Pause();
                    break;
                case enumShowMode.ePause:
                    Play();
                    break;
            }
        }

        private void ucReport_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Image key 0 of imageList1 is the pause icon and key 1 the play icon, so the button
        /// always shows the action its next click will take.
        /// </summary>
        private void Play()
        {
            if (m_evtSend != null) m_evtSend("START!");
            m_ShowMode = enumShowMode.ePlay;
            btnPlayPause.Image = imageList1.Images[0];
        }
        private void Pause()
        {
            if (m_evtSend != null) m_evtSend("STOP!");
            m_ShowMode = enumShowMode.ePause;
            btnPlayPause.Image = imageList1.Images[1];
        }
        /// <summary>
        /// Turns multi-select on and leaves it on, then selects every row one by one.
        /// </summary>
        private void SelectAllRows(ListView lv)
        {
            lv.MultiSelect = true;
            foreach (ListViewItem item in lv.Items)
            {
                item.Selected = true;
            }

        }
        #endregion

        #region Publics
        /// <summary>
        /// Empties only the list of the current mode, then resets search state through
        /// btnRefresh_Click, so that no stored match position points at a removed row.
        /// </summary>
        public void Clear()
        {
            if (m_UCMode == enumUCMode.eLog)
            {
                lvLog.Items.Clear();
            }
            else if (m_UCMode == enumUCMode.eMessage)
            {
                lvMessage.Items.Clear();
            }
            else
            {
                lvPacketLog.Items.Clear();
            }
            btnRefresh_Click(this, EventArgs.Empty);
        }

        /// <summary>
        /// Moves the current control into the before slot, then stores the new one as current.
        /// </summary>
        public void SetSelectedCtrl(Control ctrl)
        {
            m_ctrlBeforeSelected = m_ctrlCurrentSelected;
            m_ctrlCurrentSelected = ctrl;
        }

        public bool CompareBeforeAndCurrentSelectedControl()
        {
            return m_ctrlBeforeSelected == m_ctrlCurrentSelected;
        }

        public delegate void delAddLog(string strLogTime, string strLogType, string strRef, string strLog);
        /// <summary>
        /// Can be called from any thread. Rows are dropped while paused. ERROR rows get an orange
        /// background and EXCEPTION rows a red one; other types keep the default. Any exception
        /// while adding a row is swallowed.
        /// </summary>
        public void AddLog(string strLogTime, string strLogType, string strRef, string strLog)
        {
            if (m_ShowMode == enumShowMode.ePlay)
            {
                if (lvLog.InvokeRequired)
                {
                    delAddLog dl = new delAddLog(AddLog);
                    // Re-enters AddLog on the UI thread, which checks the play state again there.
                    // Invoke blocks the calling thread until the row has been handled.
                    this.Invoke(dl, new object[] { strLogTime, strLogType, strRef, strLog });
                }
                else
                {
                    try
                    {
                        ListViewItem lvi = new ListViewItem(strLogTime);
                        lvi.SubItems.Add(strLogType);
                        lvi.SubItems.Add(strRef);
                        lvi.SubItems.Add(strLog);

                        if (strLogType == "ERROR")
                            lvi.BackColor = Color.Orange;
                        else if (strLogType == "EXCEPTION")
                            lvi.BackColor = Color.Red;

                        lvLog.Items.Add(lvi);

                        // Index is -1 until the item is in the list, so striping has to come after
                        // Add. Only INFO and DETAIL rows at even positions (0, 2, 4 and so on)
                        // turn gray; ERROR and EXCEPTION rows keep their colors.
                        if ((strLogType == "INFO" || strLogType == "DETAIL") && lvi.Index % 2 == 0) lvi.BackColor = Color.LightGray;
                        // Scrolls to the newest row so the view follows incoming log lines.
                        lvLog.Items[lvLog.Items.Count - 1].EnsureVisible();
                    }
                    catch { }
                }
            }
        }
        public delegate void delAddMessage(string messageTime, string strType, string message);
        /// <summary>
        /// Same thread handling and pause rule as AddLog. There is no coloring by type here.
        /// </summary>
        public void AddMessage(string messageTime, string type, string message)
        {
            if (m_ShowMode == enumShowMode.ePlay)
            {
                if (lvMessage.InvokeRequired)
                {
                    delAddMessage dl = new delAddMessage(AddMessage);
                    this.Invoke(dl, new object[] { messageTime, type, message });
                }
                else
                {
                    try
                    {
                        ListViewItem lvi = new ListViewItem(messageTime);
                        lvi.SubItems.Add(type);
                        lvi.SubItems.Add(message);

                        lvMessage.Items.Add(lvi);

                        // Every row at an even position turns gray, whatever its type.
                        if (lvi.Index % 2 == 0) lvi.BackColor = Color.LightGray;
                        lvMessage.Items[lvMessage.Items.Count - 1].EnsureVisible();
                    }
                    catch { }
                }
            }
        }

        public delegate void delAddPacketLog(string strTime, string strFrom, string strTo, bool bBinary, string strLog);
        /// <summary>
        /// Same thread handling and pause rule as AddLog. A row is kept only when its direction and
        /// form are enabled and it passes the group filter. The list shows the log text as given,
        /// not the parsed packet.
        /// </summary>
        public void AddPacketLog(string strTime, string strFrom, string strTo, bool bBinary, string strLog)
        {
            if (m_ShowMode == enumShowMode.ePlay)
            {
                if (lvPacketLog.InvokeRequired)
                {
                    delAddPacketLog dl = new delAddPacketLog(AddPacketLog);
                    this.Invoke(dl, new object[] { strTime, strFrom, strTo, bBinary, strLog });
                }
                else
                {
                    try
                    {
                        // The && means the packet is parsed only when its direction and form are
                        // enabled.
                        if (GetPacketLogVisible(strFrom, strTo, bBinary) && GetPacketLogFiltering(strLog, bBinary))
                        {
                            ListViewItem lvi = new ListViewItem(strTime);
                            lvi.SubItems.Add(strFrom);
                            lvi.SubItems.Add(strTo);
                            lvi.SubItems.Add(strLog);

                            lvPacketLog.Items.Add(lvi);

                            if (lvi.Index % 2 == 0) lvi.BackColor = Color.LightGray;
                            lvPacketLog.Items[lvPacketLog.Items.Count - 1].EnsureVisible();
                        }
                    }
                    catch { }
                }
            }
        }

        #endregion

        #region
        /// <summary>
        /// Writes the time and message columns separated by a tab, one row per line, leaving out
        /// type and reference. An existing file at the path is overwritten, and any error is
        /// reported in a message box.
        /// </summary>
        private void Save_Log(string strPath)
        {
            try
            {
                StreamWriter sw = new StreamWriter(strPath);

                foreach (ListViewItem items in lvLog.Items)
                {
                    sw.WriteLine("{0}\t{1}", items.SubItems[0].Text, items.SubItems[3].Text);
                }

                sw.Close();
                MessageBox.Show("Saved");

            }
            catch (Exception ex)
            {
                MessageBox.Show("Error in save : " + ex.Message);
            }
        }

        private void Save_Msg(string strPath)
        {
            try
            {
                StreamWriter sw = new StreamWriter(strPath);

                foreach (ListViewItem items in lvMessage.Items)
                {
                    // Time, a tab, then type and message with nothing between them;
                    // CopySelectedValuesToClipboard_Msg uses the same layout.
                    sw.WriteLine("{0}\t{1}{2}", items.SubItems[0].Text, items.SubItems[1].Text, items.SubItems[2].Text);
                }

                sw.Close();
                MessageBox.Show("Saved");

            }
            catch (Exception ex)
            {
                MessageBox.Show("Error in save : " + ex.Message);
            }
        }

        /// <summary>
        /// Writes all four packet columns, tab-separated, one row per line; errors are reported in
        /// a message box.
        /// </summary>
        private void Save_Packet(string strPath)
        {
            try
            {
                StreamWriter sw = new StreamWriter(strPath);

                foreach (ListViewItem items in lvPacketLog.Items)
                {
                    sw.WriteLine("{0}\t{1}\t{2}\t{3}",
                        items.SubItems[0].Text, items.SubItems[1].Text, items.SubItems[2].Text, items.SubItems[3].Text);
                }

                sw.Close();
                MessageBox.Show("Saved");

            }
            catch (Exception ex)
            {
                MessageBox.Show("Error in save : " + ex.Message);
            }
        }


        /// <summary>
        /// Copies the selected rows, or every row when nothing is selected, in the same
        /// time-tab-message layout as Save_Log, each row ending in Environment.NewLine.
        /// </summary>
        private void CopySelectedValuesToClipboard_Log()
        {
            StringBuilder copy_buffer = new StringBuilder();
            if (lvLog.SelectedItems.Count == 0)
            {
                foreach (ListViewItem item in lvLog.Items)
                {
                    copy_buffer.AppendFormat("{0}\t{1}{2}", item.SubItems[0].Text, item.SubItems[3].Text, Environment.NewLine);
                }
            }
            else
            {
                foreach (ListViewItem item in lvLog.SelectedItems)
                {
                    copy_buffer.AppendFormat("{0}\t{1}{2}", item.SubItems[0].Text, item.SubItems[3].Text, Environment.NewLine);
                }
            }
            Clipboard.SetText(copy_buffer.ToString());
        }

        /// <summary>
        /// Same rule as CopySelectedValuesToClipboard_Log, with the layout of Save_Msg.
        /// </summary>
        private void CopySelectedValuesToClipboard_Msg()
        {
            StringBuilder copy_buffer = new StringBuilder();
            if (lvMessage.SelectedItems.Count == 0)
            {
                foreach (ListViewItem item in lvMessage.Items)
                {
                    copy_buffer.AppendFormat("{0}\t{1}{2}{3}", item.SubItems[0].Text, item.SubItems[1].Text, item.SubItems[2].Text, Environment.NewLine);
                }
            }
            else
            {
                foreach (ListViewItem item in lvMessage.SelectedItems)
                {
                    copy_buffer.AppendFormat("{0}\t{1}{2}{3}", item.SubItems[0].Text, item.SubItems[1].Text, item.SubItems[2].Text, Environment.NewLine);
                }
            }
            Clipboard.SetText(copy_buffer.ToString());
        }

        /// <summary>
        /// Same rule as CopySelectedValuesToClipboard_Log, with all four packet columns
        /// tab-separated as in Save_Packet.
        /// </summary>
        private void CopySelectedValuesToClipboard_Packet()
        {
            StringBuilder copy_buffer = new StringBuilder();
            if (lvPacketLog.SelectedItems.Count == 0)
            {
                foreach (ListViewItem item in lvPacketLog.Items)
                {
                    copy_buffer.AppendFormat("{0}\t{1}\t{2}\t{3}{4}", item.SubItems[0].Text, item.SubItems[1].Text, item.SubItems[2].Text, item.SubItems[3].Text, Environment.NewLine);
                }
            }
            else
            {
                foreach (ListViewItem item in lvPacketLog.SelectedItems)
                {
                    copy_buffer.AppendFormat("{0}\t{1}\t{2}\t{3}{4}", item.SubItems[0].Text, item.SubItems[1].Text, item.SubItems[2].Text, item.SubItems[3].Text, Environment.NewLine);
                }
            }
            Clipboard.SetText(copy_buffer.ToString());
        }
        #endregion

        #region Search Next Previous Result
        /// <summary>
        /// Moves to the next match and scrolls to it, with no effect when there are no matches.
        /// Button states follow the new position: at 0, Up is off and Down is on only if there is
        /// more than one match; at the last match Down is off; in between both are on. Example with
        /// three matches after a search (position -1): 0 (Up off, Down on), then 1 (both on), then
        /// 2 (Up on, Down off). A single match takes the first branch and turns both off.
        /// </summary>
        private void DownSearch()
        {
            if (m_listSearchedIndex.Count > 0)
            {
                m_iCurrentSearchIndex++;
                if (m_iCurrentSearchIndex == 0)
                {
                    btnSearchUp.Enabled = false;
                    btnSearchDown.Enabled = m_listSearchedIndex.Count > 1;
                }
                else if (m_iCurrentSearchIndex == m_listSearchedIndex.Count - 1)
                {
                    btnSearchUp.Enabled = true;
                    btnSearchDown.Enabled = false;
                }
                else
                {
                    btnSearchUp.Enabled = true;
                    btnSearchDown.Enabled = true;
                }

                if (m_UCMode == enumUCMode.eLog)
                {
                    lvLog.Items[m_listSearchedIndex[m_iCurrentSearchIndex]].EnsureVisible();
                }
                else if (m_UCMode == enumUCMode.eMessage)
                {
                    lvMessage.Items[m_listSearchedIndex[m_iCurrentSearchIndex]].EnsureVisible();
                }
                else
                {
                    lvPacketLog.Items[m_listSearchedIndex[m_iCurrentSearchIndex]].EnsureVisible();
                }

            }
        }

        /// <summary>
        /// Moves back one match and scrolls to it. At position 0, Up turns off and Down on. Up is
        /// enabled only at positions above 0, so clicks keep the position within the list.
        /// </summary>
        private void UpSearch()
        {
            if (m_listSearchedIndex.Count > 0)
            {
                m_iCurrentSearchIndex--;
                if (m_iCurrentSearchIndex == 0)
                {
                    btnSearchUp.Enabled = false;
                    btnSearchDown.Enabled = true;
                }
                else if (m_iCurrentSearchIndex == m_listSearchedIndex.Count - 1)
                {
                    btnSearchUp.Enabled = true;
                    btnSearchDown.Enabled = false;
                }
                else
                {
                    btnSearchUp.Enabled = true;
                    btnSearchDown.Enabled = true;
                }

                if (m_UCMode == enumUCMode.eLog)
                {
                    lvLog.Items[m_listSearchedIndex[m_iCurrentSearchIndex]].EnsureVisible();
                }
                else if (m_UCMode == enumUCMode.eMessage)
                {
                    lvMessage.Items[m_listSearchedIndex[m_iCurrentSearchIndex]].EnsureVisible();
                }
                else
                {
                    lvPacketLog.Items[m_listSearchedIndex[m_iCurrentSearchIndex]].EnsureVisible();
                }
            }
        }

        #endregion

        #region Button Click or KeyDown event
        /// <summary>
        /// True only when the most recent KeyUp in any of the three lists was the Ctrl key itself.
        /// </summary>
        bool bBeforKeywasControl = false;
        private void lvLog_KeyUp(object sender, KeyEventArgs e)
        {
            // Ctrl is detected through e.Control or through the previous KeyUp, so a copy also
            // happens when the key released just before C was Ctrl. The flag is shared by all three
            // lists.
            if ((bBeforKeywasControl == true || e.Control) && e.KeyCode == Keys.C)
            {
                CopySelectedValuesToClipboard_Log();
            }
            else if ((bBeforKeywasControl == true || e.Control) && e.KeyCode == Keys.A)
            {
                // Ctrl+A selects every row through SelectAllRows, which leaves multi-select on
                // afterwards.
                SelectAllRows(lvLog);
            }
            // Any key other than Ctrl clears the flag. Example: release Ctrl, then release A, and
            // the A still counts as Ctrl+A; release Shift in between, and it does not.
            if (e.KeyCode == Keys.ControlKey)
            {
                bBeforKeywasControl = true;
            }
            else
            {
                bBeforKeywasControl = false;
            }
        }

        /// <summary>
        /// Same key handling as lvLog_KeyUp, sharing its flag, but copying and selecting message
        /// rows.
        /// </summary>
        private void lvMessage_KeyUp(object sender, KeyEventArgs e)
        {
            if ((bBeforKeywasControl == true || e.Control) && e.KeyCode == Keys.C)
            {
                CopySelectedValuesToClipboard_Msg();
            }
            else if ((bBeforKeywasControl == true || e.Control) && e.KeyCode == Keys.A)
            {
                SelectAllRows(lvMessage);
            }
            if (e.KeyCode == Keys.ControlKey)
            {
                bBeforKeywasControl = true;
            }
            else
            {
                bBeforKeywasControl = false;
            }
        }

        /// <summary>
        /// Same key handling as lvLog_KeyUp, sharing its flag, but copying and selecting packet
        /// rows.
        /// </summary>
        private void lvPacketLog_KeyUp(object sender, KeyEventArgs e)
        {
            if ((bBeforKeywasControl == true || e.Control) && e.KeyCode == Keys.C)
            {
                CopySelectedValuesToClipboard_Packet();
            }
            else if ((bBeforKeywasControl == true || e.Control) && e.KeyCode == Keys.A)
            {
                SelectAllRows(lvPacketLog);
            }
            if (e.KeyCode == Keys.ControlKey)
            {
                bBeforKeywasControl = true;
            }
            else
            {
                bBeforKeywasControl = false;
            }
        }

        private void btnClear_Click(object sender, EventArgs e)
        {
            Clear();
        }

        /// <summary>
        /// Copies from the list of the current mode: its selection, or every row when none is
        /// selected.
        /// </summary>
        private void btnCopy_Click(object sender, EventArgs e)
        {
            if (m_UCMode == enumUCMode.eLog)
            {
                CopySelectedValuesToClipboard_Log();
            }
            else if (m_UCMode == enumUCMode.eMessage)
            {
                CopySelectedValuesToClipboard_Msg();
            }
            else
            {
                CopySelectedValuesToClipboard_Packet();
            }
        }

        /// <summary>
        /// Case-insensitive substring search over every column of every row in the visible list,
        /// the time column included. A row is painted red and recorded once, at its first matching
        /// column. Rows painted by an earlier search stay red until Refresh or Clear resets them.
        /// DownSearch then scrolls to the first match, and the label shows the total.
        /// </summary>
        private void btnSearch_Click(object sender, EventArgs e)
        {
            m_listSearchedIndex.Clear();
            // Set to -1 so that the increment in DownSearch lands on the first match.
            m_iCurrentSearchIndex = -1;
            btnSearchDown.Enabled = false;
            btnSearchUp.Enabled = false;
            if (m_UCMode == enumUCMode.eLog)
            {
                for (int i = 0; i < lvLog.Items.Count; i++)
                {
                    for (int j = 0; j < lvLog.Items[i].SubItems.Count; j++)
                    {
                        // Both sides are lowercased, which makes the match case-insensitive. An
                        // empty search box is contained in every text, so every row matches.
                        if (lvLog.Items[i].SubItems[j].Text.ToLower().Contains(txtBoxSearch.Text.ToLower()))
                        {
                            lvLog.Items[i].ForeColor = Color.Red;
                            // Stores row positions as they were at search time; adding rows later
                            // does not update them, and Clear discards them.
                            m_listSearchedIndex.Add(i);
                            break;
                        }
                    }
                }
            }
            else if (m_UCMode == enumUCMode.eMessage)
            {
                for (int i = 0; i < lvMessage.Items.Count; i++)
                {
                    for (int j = 0; j < lvMessage.Items[i].SubItems.Count; j++)
                    {
                        if (lvMessage.Items[i].SubItems[j].Text.ToLower().Contains(txtBoxSearch.Text.ToLower()))
                        {
                            lvMessage.Items[i].ForeColor = Color.Red;
                            m_listSearchedIndex.Add(i);
                            break;
                        }
                    }
                }
            }
            else
            {
                for (int i = 0; i < lvPacketLog.Items.Count; i++)
                {
                    for (int j = 0; j < lvPacketLog.Items[i].SubItems.Count; j++)
                    {
                        if (lvPacketLog.Items[i].SubItems[j].Text.ToLower().Contains(txtBoxSearch.Text.ToLower()))
                        {
                            lvPacketLog.Items[i].ForeColor = Color.Red;
                            m_listSearchedIndex.Add(i);
                            break;
                        }
                    }
                }
            }

            // With no matches DownSearch does nothing, and both arrows stay disabled from the
            // reset above.
            DownSearch();
            lblSearchCount.Text = m_listSearchedIndex.Count.ToString();
        }

        /// <summary>
        /// Forgets all matches, disables both arrows, sets the label to 0 and paints every row of
        /// the visible list black, removing the highlighting. Clear calls it as well.
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            m_listSearchedIndex.Clear();
            m_iCurrentSearchIndex = -1;
            btnSearchDown.Enabled = false;
            btnSearchUp.Enabled = false;
            lblSearchCount.Text = "0";
            if (m_UCMode == enumUCMode.eLog)
            {
                for (int i = 0; i < lvLog.Items.Count; i++)
                {
                    lvLog.Items[i].ForeColor = Color.Black;
                }
            }
            else if (m_UCMode == enumUCMode.eMessage)
            {
                for (int i = 0; i < lvMessage.Items.Count; i++)
                {
                    lvMessage.Items[i].ForeColor = Color.Black;
                }
            }
            else
            {
                for (int i = 0; i < lvPacketLog.Items.Count; i++)
                {
                    lvPacketLog.Items[i].ForeColor = Color.Black;
                }
            }
        }

        /// <summary>
        /// Saves the list of the current mode in that mode's layout. A canceled dialog or an empty
        /// file name does nothing.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                if (saveFileDialog1.FileName.Length > 0)
                {
                    if (m_UCMode == enumUCMode.eLog)
                    {
                        Save_Log(saveFileDialog1.FileName);
                    }
                    else if (m_UCMode == enumUCMode.eMessage)
                    {
                        Save_Msg(saveFileDialog1.FileName);
                    }
                    else
                    {
                        Save_Packet(saveFileDialog1.FileName);
                    }
                }
            }
        }

        private void btnSearchDown_Click(object sender, EventArgs e)
        {
            DownSearch();
        }

        private void btnSearchUp_Click(object sender, EventArgs e)
        {
            UpSearch();
        }
        #endregion

        private void contextMenuStrip1_Closed(object sender, ToolStripDropDownClosedEventArgs e)
        {

        }


        private void CardToServiceBinaryToolStripMenuItem_CheckedChanged(object sender, EventArgs e)
        {
            string strPath = GetTarget() + "Config\\PacketLog.cfg";
            WritePacketConfig(strPath);
        }

        private void contextMenuStrip1_Opening(object sender, CancelEventArgs e)
        {

        }
    }

}
