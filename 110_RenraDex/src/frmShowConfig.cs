/*
 * Builds a tree view of one hardware element (a server, card, channel or buffer control) and the
 * configurable subjects that apply to it, then refreshes that tree as message packets arrive. The
 * constructor sets the window title, and InitPage calls AddNewNode, which recurses through
 * CreateSubItemNodes down the server → card → channel/buffer hierarchy. Each item node carries a
 * "name#card#index" string tag, and each subject node carries its SubjectModel, so later code can
 * tell the two apart. Update matches a packet to an item node by that tag and recolours its
 * subject values: red shows the default, green a real value that differs from it. Refresh, the
 * context menu and Default Value raise events for the owning code to handle.
 */
using LanriLio;
using static LanriLio.CXmlStructure;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace RenraDex
{
    /// <summary>
    /// Topmost dialog with no control box, so the Ok button is the only way to close it. The mode
    /// passed to the constructor decides which subjects appear and whether the reset button is
    /// shown.
    /// </summary>
    public class frmShowConfig : Form
    {
        /// <summary>
        /// Config mode lists only client-set subjects and offers reset. Information mode also lists
        /// subjects the card reports and subjects the service sends.
        /// </summary>
        public enum eMode { eConfigMode, eInformationMode };

        eMode m_Mode = eMode.eConfigMode;

        /// <summary>
        /// Root control of the tree. InitPage casts it to ucServer, ucCard, ucChannel or ucBuffer
        /// according to m_strIndexName, so the two must match.
        /// </summary>
        Control m_Ctrl;
        string m_strIndexName;
        /// <summary>
        /// Subject definitions. Only GroupList[0] is ever searched for subjects.
        /// </summary>
        SubjectXmlDoc m_GroupSubject;

        /// <summary>
        /// btnRefresh raises this with (null, UInt64.MaxValue, -1). The context menu raises it with
        /// a chosen subject and the card and index decoded from its parent item node.
        /// </summary>
        public delegate void RefreshDelegate(SubjectModel subject, ulong iCard, int iIndex);
        public delegate void ResetDelegate();
        public delegate void UpdateDelegate(CMsgPacket packet);

        public event RefreshDelegate m_evtRefresh;
        public event ResetDelegate m_evtReset;
        /// <summary>
        /// Called with c of the type that strIndexName implies ("Channel" needs a ucChannel, for
        /// example); any other type makes the cast below throw InvalidCastException.
        /// </summary>
        public frmShowConfig(SubjectXmlDoc xmlGroups,string strIndexName, Control c,eMode m)
        {
            InitializeComponent();

            m_Mode = m;
            if(m_Mode== eMode.eConfigMode)
            {
                btnReset.Visible = true;
            }
            else
            {
                btnReset.Visible = false;
            }

            m_GroupSubject = xmlGroups;
            m_Ctrl = c;
            m_strIndexName = strIndexName;
            if (m_Mode == eMode.eConfigMode)
            {
                this.Text = "Config - ";
            }
            else
            {
                this.Text = "Information - ";
            }

            // Channel-type titles show the index plus one, while buffer titles show the raw index.
            // For example, channel index 0 on a card is titled "Card <hex jumper> Channel 1".
            // E1Page, E1Address and unknown names leave only the mode prefix.
            switch (strIndexName)
            {
                case "Service": this.Text += strIndexName; break;
                case "Channel": this.Text += "Card " + CGeneral.ConvertToHex(((ucChannel)c).m_iCardJumper)+ " "+ strIndexName + " " +(((ucChannel)c).m_iChannelIndex+1).ToString(); break;
                case "RdBuffer": this.Text += string.Format("Card {0} {1} {2}", CGeneral.ConvertToHex(((ucBuffer)c).m_iCardJumper), strIndexName, ((ucBuffer)c).m_iBufferIndex); break;
                case "WrBuffer": this.Text += string.Format("Card {0} {1} {2}", CGeneral.ConvertToHex(((ucBuffer)c).m_iCardJumper), strIndexName, ((ucBuffer)c).m_iBufferIndex); break;
                case "Card": this.Text += "Card " + CGeneral.ConvertToHex(((ucCard)c).m_JsonCardModel.CardJumper_UInt64); break;
                case "ReadDataChannel": this.Text += "Card " + CGeneral.ConvertToHex(((ucChannel)c).m_iCardJumper) + " " + strIndexName + " " + (((ucChannel)c).m_iChannelIndex + 1).ToString(); break;
                case "WriteVoiceChannel": this.Text += "Card " + CGeneral.ConvertToHex(((ucChannel)c).m_iCardJumper) + " " + strIndexName + " " + (((ucChannel)c).m_iChannelIndex + 1).ToString(); break;
                case "WriteDataChannel": this.Text += "Card " + CGeneral.ConvertToHex(((ucChannel)c).m_iCardJumper) + " " + strIndexName + " " + (((ucChannel)c).m_iChannelIndex + 1).ToString(); break;
                case "E1Page": break;
                case "E1Address": break;
                default: break;
            }
            // Must run after m_Mode, m_Ctrl and m_strIndexName are set, because AddNewNode reads
            // all three.
            InitPage();
        }

        private void InitPage()
        {
            // Builds the single root node. Service has no card or index, so it passes
            // UInt64.MaxValue and -1, which encode into its tag as
            // "Service#18446744073709551615#-1". E1Page, E1Address and unknown names create no
            // root, which leaves treeViewMain empty.
            switch(m_strIndexName)
            {
                case "Service": AddNewNode(m_Ctrl, treeViewMain,null, m_strIndexName, -1, UInt64.MaxValue,true); break;
                case "Channel": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, ((ucChannel)m_Ctrl).m_iChannelIndex, ((ucChannel)m_Ctrl).m_iCardJumper, true); break;
                case "RdBuffer": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, ((ucBuffer)m_Ctrl).m_iBufferIndex, ((ucBuffer)m_Ctrl).m_iCardJumper, true); break;
                case "WrBuffer": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, ((ucBuffer)m_Ctrl).m_iBufferIndex, ((ucBuffer)m_Ctrl).m_iCardJumper, true); break;
                case "Card": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, -1, ((ucCard)m_Ctrl).m_JsonCardModel.CardJumper_UInt64, true); break;
                case "ReadDataChannel": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, ((ucChannel)m_Ctrl).m_iChannelIndex, ((ucChannel)m_Ctrl).m_iCardJumper, true); break;
                case "WriteVoiceChannel": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, ((ucChannel)m_Ctrl).m_iChannelIndex, ((ucChannel)m_Ctrl).m_iCardJumper, true); break;
                case "WriteDataChannel": AddNewNode(m_Ctrl, treeViewMain, null, m_strIndexName, ((ucChannel)m_Ctrl).m_iChannelIndex, ((ucChannel)m_Ctrl).m_iCardJumper, true); break;
                case "E1Page": break;
                case "E1Address": break;
                default: break;
            }
        }
        /// <summary>
        /// Produces the tag that CheckAndUpdateNode and the refresh menu later split on '#'. For
        /// example, ("Channel", 5, 2) gives "Channel#5#2".
        /// </summary>
        private string CodeItemTag(string strIndexName, UInt64 iCardValue_UInt64, int iIndexValue)
        {
            return strIndexName+"#"+ iCardValue_UInt64.ToString() + "#" + iIndexValue.ToString();
        }
        /// <summary>
        /// Subject nodes store the SubjectModel object itself rather than a string. This is how
        /// code that reads tags tells a subject node from an item node, whose tag is a string.
        /// </summary>
        private SubjectModel CodeSubjectTag(SubjectModel subject)
        {
            return subject;
        }

        /// <summary>
        /// The ref arguments are written only when the tag splits into exactly three parts, so
        /// callers pre-set their fallbacks. Convert throws FormatException on non-numeric parts.
        /// </summary>
        private void DecodeItemTag(string strTag, ref string strIndexName, ref UInt64 iCardValue, ref int iIndexValue)
        {
            string[] strs = strTag.Split('#');
            if(strs.Length==3)
            {
                strIndexName = strs[0];
                iCardValue = Convert.ToUInt64( strs[1]);
                iIndexValue = Convert.ToInt32(strs[2]);
            }
        }
        /// <summary>
        /// Plain assignment: the result is the same object stored in the node's tag.
        /// </summary>
        private void DecodeSubjectTag(SubjectModel tag,ref SubjectModel subject)
        {
            subject = tag;
        }
        /// <summary>
        /// Shows the value's name when it has one, falling back to the raw value. The "Name =&gt;
        /// text" format matches CreateDefValueText, so the two strings can be compared directly.
        /// </summary>
        private string CreateRealValueText(CDataStructure data)
        {
            return data.m_strName + " => " + (data.m_strValueName.Length == 0 ? data.m_strValue : data.m_strValueName);
        }

        /// <summary>
        /// Maps the default value to its display name through ValidDataList when an entry with the
        /// same Value exists. Otherwise the raw default is shown. For example, a default "1" with a
        /// valid entry {Value "1", Name "A"} gives "X =&gt; A". A null or empty default leaves just
        /// "X =&gt; ".
        /// </summary>
        private string CreateDefValueText(DataModel data)
        {
            string strValue = data.Name + " => ";
            if (data.DefaultValue != null)
            {
                if (data.DefaultValue.Length != 0)
                {
                    var validItem = data.ValidDataList.FirstOrDefault(d => d.Value == data.DefaultValue);
                    if (validItem == null)
                    {
                        strValue += data.DefaultValue;
                    }
                    else
                    {
                        strValue += validItem.Name;
                    }
                }
            }
            return strValue;
        }

        /// <summary>
        /// A single data item is appended to the subject node's own text. Two or more each get a
        /// red child node, in DataList order. CheckAndUpdateNode relies on this same layout and
        /// order when it overwrites the texts.
        /// </summary>
        private void CreateDataNodes(TreeNode pNode,SubjectModel subject)
        {
            if (subject.DataList.Count > 0)
            {
                if (subject.DataList.Count == 1)
                {
                    pNode.Text += " - ";
                    pNode.Text += CreateDefValueText(subject.DataList[0]);
                    pNode.ForeColor = Color.Red;
                }
                else
                {
                    foreach (var data in subject.DataList)
                    {
                        TreeNode node = new TreeNode();
                        node.Text = CreateDefValueText(data);
                        node.ForeColor = Color.Red;
                        pNode.Nodes.Add(node);
                    }
                }
            }
        }

        /// <summary>
        /// A subject is listed when its Index name matches this node's name and it has a
        /// "Client_to_Service_NonQuestion" receive function flagged ToConfigFileByService. Subjects
        /// failing the test add nothing.
        /// </summary>
        private void CreateConfigSubjectsNodes(TreeNode pNode,string strIndexName)
        {
            foreach (var subject in m_GroupSubject.GroupList[0].SubjectList)
            {
                if(subject.Index.Name== strIndexName)
                {
                    var func = subject.ServiceReceiveFunctionsList.Any(d => d.Name == "Client_to_Service_NonQuestion" && d.ToConfigFileByService == true);
                    if (func)
                    {
                        TreeNode funcNode = new TreeNode();
                        funcNode.ForeColor = Color.Blue;
                        funcNode.Text = subject.Name;
                        funcNode.Tag = CodeSubjectTag(subject);
                        pNode.Nodes.Add(funcNode);

                        CreateDataNodes(funcNode, subject);
                    }
                }
            }
        }
        /// <summary>
        /// Wider than the config filter: a subject is listed if a card-to-service or
        /// client-to-service receive function, or a service-to-client send function, is flagged
        /// ToConfigFileByService.
        /// </summary>
        private void CreateInformationSubjectsNodes(TreeNode pNode, string strIndexName)
        {
            foreach (var subject in m_GroupSubject.GroupList[0].SubjectList)
            {
                if (subject.Index.Name == strIndexName)
                {
                    var func = subject.ServiceReceiveFunctionsList.Any(d => (d.Name == "Card_to_Service_NonQuestion" && d.ToConfigFileByService == true) || (d.Name == "Client_to_Service_NonQuestion" && d.ToConfigFileByService == true));
                    var func1 = subject.ServiceSendFunctionsList.Any(d => d.Name == "Service_to_Client_NonQuestion" && d.ToConfigFileByService == true);
                    if (func||func1)
                    {
                        TreeNode funcNode = new TreeNode();
                        funcNode.ForeColor = Color.Blue;
                        funcNode.Text = subject.Name;
                        funcNode.Tag = CodeSubjectTag(subject);
                        pNode.Nodes.Add(funcNode);

                        CreateDataNodes(funcNode, subject);
                    }
                }
            }
        }

        /// <summary>
        /// Sets the item node's display text and, for Service and Card, adds a separator node whose
        /// group children hold recursive AddNewNode calls. CheckAndUpdateNode finds children by
        /// searching for "____" in this separator text, so its text must keep that run of
        /// underscores.
        /// </summary>
        private void CreateSubItemNodes(Control ctrl,TreeView tree, TreeNode pNode, string strIndexName, UInt64 iCardValue_UInt64, int iIndexValue)
        {
            switch (strIndexName)
            {
                // Reached only at the root from InitPage, which is why it reads m_Ctrl instead of
                // ctrl. Each card added here recurses into the "Card" case below.
                case "Service":
                    TreeNode servicebNode = new TreeNode();
                    servicebNode.Text = "_____________________________________";
                    pNode.Nodes.Add(servicebNode);

                    pNode.Text = strIndexName;

                    TreeNode _cardNodes = new TreeNode("Cards");
                    servicebNode.Nodes.Add(_cardNodes);

                    foreach (ucCard crd in ((ucServer)m_Ctrl).m_listCards)
                    {
                        AddNewNode(crd, tree, _cardNodes, "Card", -1, crd.m_JsonCardModel.CardJumper_UInt64,false);
                    }
                    servicebNode.Expand();
                    break;
                case "Channel":
                    pNode.Text = "Card " + CGeneral.ConvertToHex(iCardValue_UInt64) + " " + strIndexName + " " + (iIndexValue + 1).ToString();
                    break;
                case "RdBuffer": pNode.Text = "Card " + CGeneral.ConvertToHex(iCardValue_UInt64) + " " + strIndexName + " " + iIndexValue.ToString(); break;
                case "WrBuffer": pNode.Text = "Card " + CGeneral.ConvertToHex(iCardValue_UInt64) + " " + strIndexName + " " + iIndexValue.ToString(); break;
                // Groups the card's children under six headings in a fixed order. Read voice
                // channels are tagged "Channel", while the other channel lists get their own
                // names. Packets match these names through m_Subject.Index.Name, so the strings
                // must stay in step with the subject definitions.
                case "Card":
                    TreeNode creatreeNode = new TreeNode();
                    creatreeNode.Text = "_____________________________________";
                    pNode.Nodes.Add(creatreeNode);

                    pNode.Text = strIndexName + " " + CGeneral.ConvertToHex(iCardValue_UInt64);

                    TreeNode readvoicechannelNodes = new TreeNode("Read Voice Channels");
                    creatreeNode.Nodes.Add(readvoicechannelNodes);

                    foreach (ucChannel ch in ((ucCard)ctrl).m_listReadVoiceChannels)
                    {
                        AddNewNode(ch, tree, readvoicechannelNodes, "Channel", ch.m_iChannelIndex, ch.m_iCardJumper, false);
                    }

                    TreeNode writevoicechannelNodes = new TreeNode("Write Voice Channels");
                    creatreeNode.Nodes.Add(writevoicechannelNodes);

                    foreach (ucChannel ch in ((ucCard)ctrl).m_listWriteVoiceChannels)
                    {
                        AddNewNode(ch, tree, writevoicechannelNodes, "WriteVoiceChannel", ch.m_iChannelIndex, ch.m_iCardJumper, false);
                    }

                    TreeNode readdatachannelNodes = new TreeNode("Read Data Channels");
                    creatreeNode.Nodes.Add(readdatachannelNodes);

                    foreach (ucChannel ch in ((ucCard)ctrl).m_listReadDataChannels)
                    {
                        AddNewNode(ch, tree, readdatachannelNodes, "ReadDataChannel", ch.m_iChannelIndex, ch.m_iCardJumper, false);
                    }

                    TreeNode writedatachannelNodes = new TreeNode("Write Data Channels");
                    creatreeNode.Nodes.Add(writedatachannelNodes);

                    foreach (ucChannel ch in ((ucCard)ctrl).m_listWriteDataChannels)
                    {
                        AddNewNode(ch, tree, writedatachannelNodes, "WriteDataChannel", ch.m_iChannelIndex, ch.m_iCardJumper, false);
                    }

                    TreeNode readbufferNodes = new TreeNode("Read Buffers");
                    creatreeNode.Nodes.Add(readbufferNodes);

                    foreach (ucBuffer sms in ((ucCard)ctrl).m_listReadBuffer)
                    {
                        AddNewNode(sms, tree, readbufferNodes, "RdBuffer", sms.m_iBufferIndex, sms.m_iCardJumper,false);
                    }

                    TreeNode writebufferNodes = new TreeNode("Write Buffers");
                    creatreeNode.Nodes.Add(writebufferNodes);

                    foreach (ucBuffer sms in ((ucCard)ctrl).m_listWriteBuffer)
                    {
                        AddNewNode(sms, tree, writebufferNodes, "WrBuffer", sms.m_iBufferIndex, sms.m_iCardJumper, false);
                    }

                    creatreeNode.Expand();
                    break;
                case "ReadDataChannel": pNode.Text = "Card " + CGeneral.ConvertToHex(iCardValue_UInt64) + " " + strIndexName + " " + (iIndexValue + 1).ToString(); break;
                case "WriteVoiceChannel": pNode.Text = "Card " + CGeneral.ConvertToHex(iCardValue_UInt64) + " " + strIndexName + " " + (iIndexValue + 1).ToString(); break;
                case "WriteDataChannel": pNode.Text = "Card " + CGeneral.ConvertToHex(iCardValue_UInt64) + " " + strIndexName + " " + (iIndexValue + 1).ToString(); break;
                case "E1Page": break;
                case "E1Address": break;
                default: break;
            }
        }

        /// <summary>
        /// node is used only when bFirstNode is false. The root call passes null and adds directly
        /// to the tree. Subject nodes are added before CreateSubItemNodes runs, so they sit above
        /// the separator node among newNode's children.
        /// </summary>
        private void AddNewNode(Control ctrl,TreeView tree, TreeNode node, string strIndexName, int iIndexValue, UInt64 iCardValue_UInt64, bool bFirstNode)
        {
            TreeNode newNode = new TreeNode();
            newNode.Tag = CodeItemTag(strIndexName, iCardValue_UInt64, iIndexValue);

            newNode.ForeColor = Color.Black;

            // Only the root is expanded here; deeper item nodes stay collapsed apart from the
            // separators that CreateSubItemNodes expands.
            if (bFirstNode==true)
            {
                tree.Nodes.Add(newNode);
                newNode.Expand();
            }
            else
            {
                node.Nodes.Add(newNode);
            }

            if (m_Mode == eMode.eConfigMode)
            {
                CreateConfigSubjectsNodes(newNode,strIndexName);
            }
            else
            {
                CreateInformationSubjectsNodes(newNode, strIndexName);
            }

            CreateSubItemNodes(ctrl,tree, newNode, strIndexName, iCardValue_UInt64, iIndexValue);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Walks down from the given item node until its tag matches the packet's index name, card
        /// jumper and index. It then rewrites the matching subject's value texts. Any exception,
        /// such as a packet with more data nodes than entries, ends the walk for that branch
        /// without any visible error.
        /// </summary>
        private void CheckAndUpdateNode(TreeNode node, CMsgPacket packet)
        {
            try
            {

                if (node != null)
                {
                    if (node.Tag != null)
                    {
                        string strIndexName = "";
                        UInt64 iCardValue_UInt64 = 0;
                        int iIndexValue = 0;

                        DecodeItemTag(node.Tag.ToString(), ref strIndexName, ref iCardValue_UInt64, ref iIndexValue);

                        // Both the tag fields and the packet fields are compared as values, so a
                        // Service packet must carry UInt64.MaxValue and -1 to match the root.
                        if (strIndexName == packet.m_Subject.Index.Name && iCardValue_UInt64 == packet.m_iCardJumper && iIndexValue == packet.m_iIndexValue)
                        {
                            //Update
                            foreach (TreeNode sub in node.Nodes)
                            {
                                // Only subject nodes pass this check, because the separator node
                                // has no tag.
                                if (sub.Tag != null)
                                {
                                    SubjectModel subject = new SubjectModel();
                                    // The new SubjectModel is discarded: DecodeSubjectTag replaces
                                    // it with the node's stored tag.
                                    DecodeSubjectTag((SubjectModel)sub.Tag, ref subject);

                                    if (packet.m_Subject.Name == subject.Name)
                                    {
                                        int _index = 0;
                                        // Mirrors CreateDataNodes: one datum lives in the subject
                                        // node's own text, while several live in its children.
                                        // Positions in packet.m_listData are paired with the same
                                        // positions in m_Subject.DataList and with the child
                                        // order.
                                        if (packet.m_listData.Count == 1)
                                        {
                                            string strValueData = CreateRealValueText(packet.m_listData[_index]);
                                            string strValueDefault = CreateDefValueText(packet.m_Subject.DataList[_index]);
                                            // Green marks a real value whose text differs from the
                                            // default text, and red means they are equal. The
                                            // colours match the legend squares in the header.
                                            if (strValueData != strValueDefault)
                                            {
                                                sub.ForeColor = Color.Green;
                                                sub.Text = packet.m_Subject.Name + " - " + strValueData;
                                            }
                                            else
                                            {
                                                sub.ForeColor = Color.Red;
                                                sub.Text = packet.m_Subject.Name + " - " + strValueDefault;
                                            }
                                        }
                                        else
                                        {
                                            foreach (TreeNode dnode in sub.Nodes)
                                            {
                                                string strValueData = CreateRealValueText(packet.m_listData[_index]);
                                                string strValueDefault = CreateDefValueText(packet.m_Subject.DataList[_index]);
                                                if (strValueData != strValueDefault)
                                                {
                                                    dnode.ForeColor = Color.Green;
                                                    dnode.Text = strValueData;
                                                }
                                                else
                                                {
                                                    dnode.ForeColor = Color.Red;
                                                    dnode.Text = strValueDefault;
                                                }

                                                _index++;
                                            }
                                        }
                                    }
                                }
                            }

                        }
                        else
                        {
                            // Not this item: descend into the first separator only. Its children
                            // are group nodes (such as "Cards"), and their children are the item
                            // nodes to test recursively. That reaches cards under the server, then
                            // channels and buffers under each card.
                            foreach (TreeNode subnode in node.Nodes)
                            {
                                if (subnode.Text.Contains("____"))
                                {
                                    foreach (TreeNode chnode in subnode.Nodes)
                                    {
                                        foreach (TreeNode bufnode in chnode.Nodes)
                                        {
                                            CheckAndUpdateNode(bufnode, packet);
                                        }
                                    }
                                    break;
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
        /// <summary>
        /// May be called from any thread. Off the UI thread it re-invokes itself through Invoke,
        /// which blocks until the UI thread has run it. It expects the root node that InitPage
        /// creates.
        /// </summary>
        public void Update(CMsgPacket packet)
        {
            if (this != null)
            {
                if (treeViewMain.InvokeRequired)
                {
                    UpdateDelegate d = new UpdateDelegate(Update);
                    this.Invoke(d, new object[] { packet });
                }
                else
                {
                    TreeNode node = treeViewMain.Nodes[0];
                    CheckAndUpdateNode(node, packet);
                }
            }
        }

        /// <summary>
        /// The button is hidden in information mode, so this fires only in config mode. The handler
        /// only raises m_evtReset and leaves the tree unchanged.
        /// </summary>
        private void btnReset_Click(object sender, EventArgs e)
        {
            if (m_evtReset != null)
            {
                m_evtReset();
            }
        }

        /// <summary>
        /// Raises a refresh with no subject and then locks the button until timer1 releases it.
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            if(m_evtRefresh!=null)
            {
                m_evtRefresh(null, UInt64.MaxValue, -1);
            }
            timer1.Enabled = true;
            btnRefresh.Enabled = false;
        }

        /// <summary>
        /// Counts timer1 ticks since Refresh was pressed. With a 1000 ms interval, ten ticks raise
        /// it from 0 to 10 and the eleventh re-enables the button, about 11 seconds in all.
        /// </summary>
        int m_iTimer = 0;
        private void timer1_Tick(object sender, EventArgs e)
        {
            if(m_iTimer==10)
            {
                m_iTimer = 0;
                timer1.Enabled = false;
                btnRefresh.Enabled = true;
            }
            else
            {
                m_iTimer++;
            }
        }

        /// <summary>
        /// Enables Refresh only for subject nodes. An item node's string tag fails the cast, a data
        /// node's null tag gives null, and having no selection throws; the catch covers each
        /// failure by disabling the item.
        /// </summary>
        private void contextMenuStrip1_Opening(object sender, CancelEventArgs e)
        {
            try
            {
                SubjectModel subject = (SubjectModel)treeViewMain.SelectedNode.Tag;
                if(subject!=null)
                {
                    refreshToolStripMenuItem.Enabled = true;
                }
                else
                {
                    refreshToolStripMenuItem.Enabled = false;
                }
            }
            catch
            {
                refreshToolStripMenuItem.Enabled = false;
            }
        }

        /// <summary>
        /// Relies on the Opening handler having disabled the item for non-subject selections, since
        /// no cast failure is caught here.
        /// </summary>
        private void refreshToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SubjectModel subject = (SubjectModel)treeViewMain.SelectedNode.Tag;
            if (subject!=null)
            {
                UInt64 iCardValue_UInt64 = UInt64.MaxValue;
                int iIndexValue = -1;
                string strIndexName = subject.Index.Name;
                // A subject node's parent is the item node it belongs to. Decoding its tag
                // overrides the default MaxValue and -1 with that item's card and index, and
                // replaces the index name when the tag has three parts.
                if (treeViewMain.SelectedNode.Parent.Tag != null)
                {                  
                    DecodeItemTag(treeViewMain.SelectedNode.Parent.Tag.ToString(), ref strIndexName, ref iCardValue_UInt64, ref iIndexValue);
                }
                if (m_evtRefresh != null)
                {
                    m_evtRefresh(subject, iCardValue_UInt64, iIndexValue);
                }
            }
        }

        private void frmShowConfig_Load(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Owns timer1 and contextMenuStrip1, and is disposed with the form.
        /// </summary>
        private IContainer components = null;
        private Button btnOk;
        private Panel pnlMain;
        private TableLayoutPanel tableLayoutPanel1;
        private Panel panel1;
        private TreeView treeViewMain;
        private Panel panel2;
        private Label label2;
        private Label label1;
        private Panel panel4;
        private Panel panel3;
        private Button btnReset;
        private Button btnRefresh;
        private Timer timer1;
        private ContextMenuStrip contextMenuStrip1;
        private ToolStripMenuItem refreshToolStripMenuItem;

        /// <summary>
        /// Standard designer disposal: components are released only on explicit disposal, before
        /// the base form is disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Lays out a three-row table. The header holds the red "Default Value" and green "Real
        /// Value" legend squares, the middle holds the tree with its Refresh context menu, and the
        /// bottom holds the buttons. timer1 is created disabled with a 1000 ms interval.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new Container();
            this.btnOk = new Button();
            this.pnlMain = new Panel();
            this.treeViewMain = new TreeView();
            this.contextMenuStrip1 = new ContextMenuStrip(this.components);
            this.refreshToolStripMenuItem = new ToolStripMenuItem();
            this.tableLayoutPanel1 = new TableLayoutPanel();
            this.panel1 = new Panel();
            this.btnRefresh = new Button();
            this.btnReset = new Button();
            this.panel2 = new Panel();
            this.label2 = new Label();
            this.label1 = new Label();
            this.panel4 = new Panel();
            this.panel3 = new Panel();
            this.timer1 = new Timer(this.components);
            this.pnlMain.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnOk
            // 
            this.btnOk.Location = new Point(291, 3);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new Size(83, 23);
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "Ok";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new EventHandler(this.btnOk_Click);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Controls.Add(this.treeViewMain);
            this.pnlMain.Dock = DockStyle.Fill;
            this.pnlMain.Location = new Point(3, 33);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new Size(463, 365);
            this.pnlMain.TabIndex = 1;
            // 
            // treeViewMain
            // 
            this.treeViewMain.ContextMenuStrip = this.contextMenuStrip1;
            this.treeViewMain.Dock = DockStyle.Fill;
            this.treeViewMain.ForeColor = Color.DarkGray;
            this.treeViewMain.Location = new Point(0, 0);
            this.treeViewMain.Name = "treeViewMain";
            this.treeViewMain.Size = new Size(463, 365);
            this.treeViewMain.TabIndex = 0;
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new ToolStripItem[] { this.refreshToolStripMenuItem });
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new Size(114, 26);
            this.contextMenuStrip1.Opening += new CancelEventHandler(this.contextMenuStrip1_Opening);
            // 
            // refreshToolStripMenuItem
            // 
            this.refreshToolStripMenuItem.Image = Properties.Resources.RefreshDocViewHS;
            this.refreshToolStripMenuItem.Name = "refreshToolStripMenuItem";
            this.refreshToolStripMenuItem.Size = new Size(113, 22);
            this.refreshToolStripMenuItem.Text = "Refresh";
            this.refreshToolStripMenuItem.Click += new EventHandler(this.refreshToolStripMenuItem_Click);
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = Color.LightSteelBlue;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.pnlMain, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.panel2, 0, 0);
            this.tableLayoutPanel1.Dock = DockStyle.Fill;
            this.tableLayoutPanel1.Location = new Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 30F));
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 41F));
            this.tableLayoutPanel1.Size = new Size(469, 442);
            this.tableLayoutPanel1.TabIndex = 2;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnRefresh);
            this.panel1.Controls.Add(this.btnReset);
            this.panel1.Controls.Add(this.btnOk);
            this.panel1.Dock = DockStyle.Fill;
            this.panel1.Location = new Point(3, 404);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(463, 35);
            this.panel1.TabIndex = 2;
            // 
            // btnRefresh
            // 
            this.btnRefresh.Location = new Point(113, 3);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Size = new Size(83, 23);
            this.btnRefresh.TabIndex = 2;
            this.btnRefresh.Text = "Refresh";
            this.btnRefresh.UseVisualStyleBackColor = true;
            this.btnRefresh.Click += new EventHandler(this.btnRefresh_Click);
            // 
            // btnReset
            // 
            this.btnReset.Location = new Point(202, 3);
            this.btnReset.Name = "btnReset";
            this.btnReset.Size = new Size(83, 23);
            this.btnReset.TabIndex = 1;
            this.btnReset.Text = "Default Value";
            this.btnReset.UseVisualStyleBackColor = true;
            this.btnReset.Click += new EventHandler(this.btnReset_Click);
            // 
            // panel2
            // 
            this.panel2.BackColor = Color.LightSteelBlue;
            this.panel2.Controls.Add(this.label2);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Controls.Add(this.panel3);
            this.panel2.Dock = DockStyle.Fill;
            this.panel2.Location = new Point(3, 3);
            this.panel2.Name = "panel2";
            this.panel2.Size = new Size(463, 24);
            this.panel2.TabIndex = 3;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.ForeColor = Color.Black;
            this.label2.Location = new Point(167, 6);
            this.label2.Name = "label2";
            this.label2.Size = new Size(59, 13);
            this.label2.TabIndex = 3;
            this.label2.Text = "Real Value";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = Color.Black;
            this.label1.Location = new Point(21, 6);
            this.label1.Name = "label1";
            this.label1.Size = new Size(71, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Default Value";
            // 
            // panel4
            // 
            this.panel4.BackColor = Color.Green;
            this.panel4.Location = new Point(149, 3);
            this.panel4.Name = "panel4";
            this.panel4.Size = new Size(16, 16);
            this.panel4.TabIndex = 1;
            // 
            // panel3
            // 
            this.panel3.BackColor = Color.Red;
            this.panel3.Location = new Point(3, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(16, 16);
            this.panel3.TabIndex = 0;
            // 
            // timer1
            // 
            this.timer1.Interval = 1000;
            this.timer1.Tick += new EventHandler(this.timer1_Tick);
            // 
            // frmShowConfig
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(469, 442);
            this.ControlBox = false;
            this.Controls.Add(this.tableLayoutPanel1);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmShowConfig";
            this.ShowIcon = false;
            this.Text = "frmShowConfig";
            this.TopMost = true;
            this.Load += new EventHandler(this.frmShowConfig_Load);
            this.pnlMain.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
