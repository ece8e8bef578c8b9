using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using LanriLio;
using static LanriLio.CXmlShortcut;

namespace RenraDex
{
    /// <summary>
    /// UserControl quản lý hiển thị Shorcut của user đối với gói tin: lưu trữ sưu tập các bản tin hay dùng
    /// </summary>
    public partial class ucShortCut : UserControl
    {
        #region Member variable

        private List<ToolStripMenuItem> m_listMenuInEditMode = new List<ToolStripMenuItem>();        // List menu item trong chế độ Edit
        public enum enmShortcutPacketType
        {
            Simple, // Shorcur gửi 1 lênh gói tin bất kỳ
            On,     // Shortcut on
            Off,    // Shortcut off
        }
        public delegate void delSimpleClick(ShortcutModel sh);      // Event set gói tin khi Press Button
        public event delSimpleClick m_evtSimpleClick;
        public delegate void delOnClick(ShortcutModel sh);                         // Click On
        public event delOnClick m_evtOnClick;
        public delegate void delOffClick(ShortcutModel sh);                         // Click Off
        public event delOffClick m_evtOffClick;
        public delegate void delPacketRecord(GroupModel g, ShortcutModel sh, enmShortcutPacketType t, bool bStartRecord);
        public event delPacketRecord m_evtPacketRecord;                     // Bắt đầu record packet
        public string m_strTarget = ""; // Thư mục gốc chứa ảnh của shortcut
        ShortcutXmlDoc m_xmlNodes = new ShortcutXmlDoc();       // Document xml chứa thông tin shortcut

        private ToolStripDropDownButton m_btnGroupSelected; // Button group đang được select
        #endregion

        #region Init function
        public ucShortCut()
        {
            InitializeComponent();
            // All group and shortcut image names are resolved against this folder, which is
            // created here if it does not exist.
            m_strTarget = CGeneral.GetTarget() + "Shortcuts\\";
            if(!Directory.Exists(m_strTarget)) { Directory.CreateDirectory(m_strTarget); }
        }

        /// <summary>
        /// Đọc group, item của shortcut từ file xml
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ucShortCut_Load(object sender, EventArgs e)
        {           
            string strMessage = "";
            // If the read fails, no groups are loaded and the message is discarded.
            if (CXmlShortcut.Read(ref strMessage, ref m_xmlNodes))
            {
                LoadGroups();
            }
            else
            {
                // Load from file error
            }
        }

        /// <summary>
        /// Load  List Group tool menu
        /// </summary>
        private void LoadGroups()
        {
            // Groups are shown in ascending Order, which btnSave_Click sets to each button's index
            // on the strip. Gaps in Order, such as those left after a delete, do no harm.
            // List.Sort is not stable, so groups with equal Order may come up in any order.
            m_xmlNodes.GroupList.Sort((g1, g2) => g1.Order.CompareTo(g2.Order));
            foreach (GroupModel g in m_xmlNodes.GroupList)
            {
                AddGroup(g);
            }            
        }
        /// <summary>
        /// Add 1 group vào tool menu
        /// </summary>
        /// <param name="g"></param>
        private void AddGroup(GroupModel g)
        {
            ToolStripDropDownButton btnGroup = new ToolStripDropDownButton();
            // This handler must be attached, because record, edit and delete all rely on
            // m_btnGroupSelected.
            btnGroup.Click += BtnGroup_Click;
            // The button is appended at the end of the strip, so its index matches the Order given
            // to a newly added group.
            toolStripShorcuts.Items.Add(btnGroup);
            EditGroup(ref btnGroup, g);
        }
        /// <summary>
        /// Edit 1 group trên toll menu
        /// </summary>
        /// <param name="btnGroup"></param>
        /// <param name="g"></param>
        private void EditGroup(ref ToolStripDropDownButton btnGroup, GroupModel g)
        {
            // The button Name is the group name, and edit, delete, save and packet recording all
            // find groups by Name. With duplicate names, FirstOrDefault always returns the first
            // match.
            btnGroup.Name = g.Name;
            btnGroup.Text = g.Name;
            btnGroup.ToolTipText = g.Name;
            btnGroup.Tag = g;
            btnGroup.TextImageRelation = TextImageRelation.ImageAboveText;
            // Image names are relative to m_strTarget. An empty name or a missing file is skipped,
            // and the button then has no image.
            if (g.Image.Length > 0)
            {
                if (File.Exists(m_strTarget + g.Image)) { btnGroup.Image = Image.FromFile(m_strTarget + g.Image); }
            }
            // The drop down is rebuilt from the model, so editing a group does not add its items
            // twice.
            RemoveEditModeItems(btnGroup);
            btnGroup.DropDownItems.Clear();
            foreach (ShortcutModel sh in g.ShortcutList)
            {
                ToolStripMenuItem menu = new ToolStripMenuItem();
                menu.ImageScaling = ToolStripItemImageScaling.None;
                menu.Text = sh.Name;
                if (sh.Image.Length > 0)
                {
                    if (File.Exists(m_strTarget + sh.Image)) { menu.Image = Image.FromFile(m_strTarget + sh.Image); }
                }
                // A Simple shortcut sends from its own menu item, and its record items sit right
                // below it. Any other type has no click on the top item: its Start and Stop sub
                // items send, and each has its own record pair.
                if (sh.type == EType.SImple)
                {
                    menu.Tag = sh;
                    menu.Click += ItemShortcut_Click;
                    //Add Record Start menu to saving list
                    ToolStripMenuItem subItemRecordStart = new ToolStripMenuItem();
                    subItemRecordStart.ImageScaling = ToolStripItemImageScaling.None;
                    subItemRecordStart.Tag = sh;
                    subItemRecordStart.Text = "Start Record Packet";
                    // The index follows the key order set on imageList1 in the designer: 0 PlayHS,
                    // 1 StopHS, 2 RecordHS, 3 PauseRecorderHS. Reordering that list changes these
                    // icons.
                    subItemRecordStart.Image = imageList1.Images[2];
                    subItemRecordStart.Click += ItemSimpleRecordStart_Click;
                    menu.DropDownItems.Add(subItemRecordStart);
                    // Record items are kept in this list so that ChecckEditMode can show them only
                    // in edit mode.
                    m_listMenuInEditMode.Add(subItemRecordStart);

                    //Add Record Stop menu to saving list
                    ToolStripMenuItem subItemRecordStop = new ToolStripMenuItem();
                    subItemRecordStop.ImageScaling = ToolStripItemImageScaling.None;
                    subItemRecordStop.Tag = sh;
                    subItemRecordStop.Text = "Stop Record Packet";
                    subItemRecordStop.Image = imageList1.Images[3];
                    subItemRecordStop.Click += ItemSimpleRecordStop_Click;
                    menu.DropDownItems.Add(subItemRecordStop);
                    m_listMenuInEditMode.Add(subItemRecordStop);
                }
                else
                {
                    ToolStripMenuItem subItemOn = new ToolStripMenuItem();
                    subItemOn.ImageScaling = ToolStripItemImageScaling.None;
                    subItemOn.Text = "Start";
                    subItemOn.Tag = sh;
                    subItemOn.Image = imageList1.Images[0];
                    subItemOn.Click += ItemOn_Click;
                    menu.DropDownItems.Add(subItemOn);

                    //Add On Start menu to saving list
                    ToolStripMenuItem subItemOnStart = new ToolStripMenuItem();
                    subItemOnStart.ImageScaling = ToolStripItemImageScaling.None;
                    subItemOnStart.Tag = sh;
                    subItemOnStart.Text = "Start Record Packet";
                    subItemOnStart.Image = imageList1.Images[2];
                    subItemOnStart.Click += ItemOnRecordStart_Click;
                    subItemOn.DropDownItems.Add(subItemOnStart);
                    m_listMenuInEditMode.Add(subItemOnStart);


                    //Add On Stop menu to saving list
                    ToolStripMenuItem subItemOnStop = new ToolStripMenuItem();
                    subItemOnStop.ImageScaling = ToolStripItemImageScaling.None;
                    subItemOnStop.Tag = sh;
                    subItemOnStop.Text = "Stop Record Packet";
                    subItemOnStop.Image = imageList1.Images[3];
                    subItemOnStop.Click += ItemOnRecordStop_Click;
                    subItemOn.DropDownItems.Add(subItemOnStop);
                    m_listMenuInEditMode.Add(subItemOnStop);


                    ToolStripMenuItem subItemOff = new ToolStripMenuItem();
                    subItemOff.ImageScaling = ToolStripItemImageScaling.None;
                    subItemOff.Text = "Stop";
                    subItemOff.Tag = sh;
                    subItemOff.Image = imageList1.Images[1];
                    subItemOff.Click += ItemOff_Click;
                    menu.DropDownItems.Add(subItemOff);
                    //Add Off Start menu to saving list
                    ToolStripMenuItem subItemOffStart = new ToolStripMenuItem();
                    subItemOffStart.ImageScaling = ToolStripItemImageScaling.None;
                    subItemOffStart.Tag = sh;
                    subItemOffStart.Text = "Start Record Packet";
                    subItemOffStart.Image = imageList1.Images[2];
                    subItemOffStart.Click += ItemOffRecordStart_Click;
                    subItemOff.DropDownItems.Add(subItemOffStart);
                    m_listMenuInEditMode.Add(subItemOffStart);


                    //Add Off Stop menu to saving list
                    ToolStripMenuItem subItemOffStop = new ToolStripMenuItem();
                    subItemOffStop.ImageScaling = ToolStripItemImageScaling.None;
                    subItemOffStop.Tag = sh;
                    subItemOffStop.Text = "Stop Record Packet";
                    subItemOffStop.Image = imageList1.Images[3];
                    subItemOffStop.Click += ItemOffRecordStop_Click;
                    subItemOff.DropDownItems.Add(subItemOffStop);
                    m_listMenuInEditMode.Add(subItemOffStop);
                }
                


                btnGroup.DropDownItems.Add(menu);
            }
            // Check Trạng thái của current mode
            ChecckEditMode();
        }

        
        /// <summary>
        /// Remove record items belonging to one group from the edit mode list
        /// </summary>
        /// <param name="btnGroup"></param>
        private void RemoveEditModeItems(ToolStripItem btnGroup)
        {
            for (int i = m_listMenuInEditMode.Count - 1; i >= 0; i--)
            {
                for (ToolStripItem p = m_listMenuInEditMode[i].OwnerItem; p != null; p = p.OwnerItem)
                {
                    if (p == btnGroup) { m_listMenuInEditMode.RemoveAt(i); break; }
                }
            }
        }

        /// <summary>
        /// Chọn group đang được click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void BtnGroup_Click(object sender, EventArgs e)
        {
            // Record, edit and delete take the group from the last clicked button. The shortcut
            // comes from the Tag of the menu item that was used.
            m_btnGroupSelected = (ToolStripDropDownButton)sender;
        }

        /// <summary>
        /// Sự kiện dừng record Off packet
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemOffRecordStop_Click(object sender, EventArgs e)
        {
            // Without a clicked group there is no GroupModel to send, so the user is asked to
            // select one.
            if (m_btnGroupSelected != null)
            {
                // The Tag is the ShortcutModel set in EditGroup. The last argument is true to
                // start recording and false to stop.
                m_evtPacketRecord?.Invoke((GroupModel)(m_btnGroupSelected.Tag), (ShortcutModel)(((ToolStripMenuItem)sender).Tag), enmShortcutPacketType.Off, false);
            }
            else
            {
                MessageBox.Show("Please select a group");
            }
        }
        /// <summary>
        /// Sự kiện bắt đầu record Off packet
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemOffRecordStart_Click(object sender, EventArgs e)
        {
            if (m_btnGroupSelected != null)
            {
                m_evtPacketRecord?.Invoke((GroupModel)(m_btnGroupSelected.Tag), (ShortcutModel)(((ToolStripMenuItem)sender).Tag), enmShortcutPacketType.Off, true);
            }
            else
            {
                MessageBox.Show("Please select a group");
            }
        }



        /// <summary>
        /// Sự kiện dừng record On packet
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemOnRecordStop_Click(object sender, EventArgs e)
        {
            if (m_btnGroupSelected != null)
            {
                m_evtPacketRecord?.Invoke((GroupModel)(m_btnGroupSelected.Tag), (ShortcutModel)(((ToolStripMenuItem)sender).Tag), enmShortcutPacketType.On, false);
            }
            else
            {
                MessageBox.Show("Please select a group");
            }
        }
        /// <summary>
        /// Sự kiện bắt đầu record On packet
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemOnRecordStart_Click(object sender, EventArgs e)
        {
            if (m_btnGroupSelected != null)
            {
                m_evtPacketRecord?.Invoke((GroupModel)(m_btnGroupSelected.Tag), (ShortcutModel)(((ToolStripMenuItem)sender).Tag), enmShortcutPacketType.On, true);
            }
            else
            {
                MessageBox.Show("Please select a group");
            }
        }

        /// <summary>
        /// Sự kiện dừng record Simple packet
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemSimpleRecordStop_Click(object sender, EventArgs e)
        {
            if (m_btnGroupSelected != null)
            {
                m_evtPacketRecord?.Invoke((GroupModel)(m_btnGroupSelected.Tag), (ShortcutModel)(((ToolStripMenuItem)sender).Tag), enmShortcutPacketType.Simple, false);
            }
            else
            {
                MessageBox.Show("Please select a group");
            }
        }
        /// <summary>
        /// Sự kiện bắt đầu record Simple packet
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemSimpleRecordStart_Click(object sender, EventArgs e)
        {
            if (m_btnGroupSelected != null)
            {
                m_evtPacketRecord?.Invoke((GroupModel)(m_btnGroupSelected.Tag), (ShortcutModel)(((ToolStripMenuItem)sender).Tag), enmShortcutPacketType.Simple, true);
            }
            else
            {
                MessageBox.Show("Please select a group");
            }
        }

        /// <summary>
        /// Click off shortcut menu
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemOff_Click(object sender, EventArgs e)
        {
            m_evtOffClick?.Invoke((ShortcutModel)(((ToolStripMenuItem)sender).Tag));
        }
        /// <summary>
        /// Click On shortcut manu
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemOn_Click(object sender, EventArgs e)
        {
            m_evtOnClick?.Invoke((ShortcutModel)(((ToolStripMenuItem)sender).Tag));
        }

        /// <summary>
        /// Send packet simple shortcut
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ItemShortcut_Click(object sender, EventArgs e)
        {
            m_evtSimpleClick?.Invoke((ShortcutModel)(((ToolStripMenuItem)sender).Tag));
        }


        /// <summary>
        /// Add group to tool menu
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnAdd_Click(object sender, EventArgs e)
        {            
            // Items.Count is the index the new button will have once appended. With three groups
            // the new one gets Order 3, the value btnSave_Click would also assign.
            frmGroupInfo f = new frmGroupInfo(m_strTarget, toolStripShorcuts.Items.Count, null);
            f.ShowDialog();
            AddGroup(f.m_model);
            // The new group is added to the document and the whole document is written, so the
            // file holds every group.
            m_xmlNodes.GroupList.Add(f.m_model);
            //Save xml
            string strMessage = "";
            CXmlShortcut.Write(ref strMessage, m_xmlNodes);
        }

        /// <summary>
        /// Edit a group 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void editToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (m_btnGroupSelected != null)
            {
                // The selected group is found by its button Name, which equals the group name.
                GroupModel g = m_xmlNodes.GroupList.FirstOrDefault(d => d.Name == m_btnGroupSelected.Name);
                if (g != null)
                {
                    // The group's current Order is passed so that editing keeps its position.
                    frmGroupInfo f = new frmGroupInfo(m_strTarget, g.Order, g);
                    f.ShowDialog();
                    EditGroup(ref m_btnGroupSelected, f.m_model);
                    g = f.m_model;
                    //Save xml
                    string strMessage = "";
                    CXmlShortcut.Write(ref strMessage, m_xmlNodes);
                }
            }
        }
        /// <summary>
        /// Remove group from tool menu
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void deleteToolStripMenuItem_Click(object sender, EventArgs e)
        {
            GroupModel g = m_btnGroupSelected != null ? m_xmlNodes.GroupList.FirstOrDefault(d => d.Name == m_btnGroupSelected.Name) : null;
            if (g != null)
            {
                // The button is removed from the strip and the group from the model, then the file
                // is saved. The remaining groups keep their Order values until Save is pressed.
                toolStripShorcuts.Items.Remove(m_btnGroupSelected);
                m_xmlNodes.GroupList.Remove(g);
                //Save xml
                string strMessage = "";
                CXmlShortcut.Write(ref strMessage, m_xmlNodes);
            }
            else
            {
                MessageBox.Show("Error");
            }
        }
        /// <summary>
        /// Create new packet list
        /// </summary>
        /// <param name="g"></param>
        /// <param name="sh"></param>
        /// <param name="t"></param>
        public void CreatePacketList(GroupModel g, ShortcutModel sh, enmShortcutPacketType t, List<string> packetList)
        {
            // Group and shortcut are found again by Name inside m_xmlNodes, because that document
            // is what gets written. If either name has no match nothing changes, but the file is
            // still written.
            GroupModel group = m_xmlNodes.GroupList.FirstOrDefault(d => d.Name == g.Name);
            if(group != null)
            {
                ShortcutModel shortCut = group.ShortcutList.FirstOrDefault(d => d.Name == sh.Name);
                if(shortCut != null)
                {
                    if(t == enmShortcutPacketType.Simple)
                    {
                        // The recorded packets replace the stored list instead of being appended.
                        // An empty packetList leaves the shortcut with no packets.
                        shortCut.SimplePacketList.Clear();
                        for (int i = 0; i < packetList.Count; i++)
                        {
                            PacketModel p = new PacketModel();
                            p.Packet = packetList[i];
                            shortCut.SimplePacketList.Add(p);
                        }
                    }
                    else if(t == enmShortcutPacketType.On)
                    {
                        shortCut.OnPacketList.Clear();
                        for(int i =0;i<packetList.Count; i++)
                        {
                            PacketModel p = new PacketModel();
                            p.Packet = packetList[i];
                            shortCut.OnPacketList.Add(p);
                        }
                    }
                    else if(t == enmShortcutPacketType.Off)
                    {
                        shortCut.OffPacketList.Clear();
                        for (int i = 0; i < packetList.Count; i++)
                        {
                            PacketModel p = new PacketModel();
                            p.Packet = packetList[i];
                            shortCut.OffPacketList.Add(p);
                        }
                    }
                }
            }
            //Save xml
            string strMessage = "";
            CXmlShortcut.Write(ref strMessage, m_xmlNodes);
            
        }

        #endregion

        #region Edit mode
        /// <summary>
        /// Get edit mode
        /// </summary>
        /// <returns></returns>
        public bool IsInEditStatus()
        {
            // Lets the host check whether the control is in edit mode.
            return chBoxEditMode.Checked;
        }
        /// <summary>
        /// Đổi chế độ Edit
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void chBoxEditMode_CheckedChanged(object sender, EventArgs e)
        {
            ChecckEditMode();
        }
        /// <summary>
        /// Hiển thị các menu record theo chế độ Edit
        /// </summary>
        private void ChecckEditMode()
        {
            // Only the record items are hidden or shown here. The send items stay visible in both
            // modes.
            foreach (ToolStripMenuItem menu in m_listMenuInEditMode)
            {
                menu.Visible = chBoxEditMode.Checked;
            }
        }

        #endregion

        /// <summary>
        /// Lưu thứ tự các group
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSave_Click(object sender, EventArgs e)
        {
            // Save Sort list
            for (int i = 0; i < toolStripShorcuts.Items.Count; i++)
            {
                // The strip allows drag reordering, so the item index is the order the user sees.
                // Dragging the third of three buttons to the front gives it Order 0 and moves the
                // other two to 1 and 2.
                GroupModel g = (GroupModel)(toolStripShorcuts.Items[i].Tag);
                g.Order = i;
                // Both the Tag model and the model with the same name in m_xmlNodes are updated,
                // so the written file gets the new order whether or not they are one object.
                GroupModel group = m_xmlNodes.GroupList.FirstOrDefault(d => d.Name == g.Name);
                if (group != null)
                {
                    group.Order = i;
                }
            }
            //Save xml
            string strMessage = "";
            CXmlShortcut.Write(ref strMessage, m_xmlNodes);
        }

    }
}
