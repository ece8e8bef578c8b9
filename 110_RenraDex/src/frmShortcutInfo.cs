/*
 * Edits one shortcut model in a dialog: its name, a numeric id from 0 to 255, an image file name,
 * its type (On-Off or Simple) and ordered lists of packet strings. Load copies an existing model
 * into the controls and shows either the single packet grid or the On and Off grid pair, and the
 * type combo swaps between them through VisiblePacketControl. Ok writes every control back into
 * m_model, creating one when none was passed, and closes, so the caller reads m_model afterwards.
 * Rows starting with "DELAY" are shaded gold, and choosing an image copies it into the image
 * directory, keeping only its file name.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using static LanriLio.CXmlShortcut;
using System.IO;

namespace RenraDex
{
    /// <summary>
    /// Edit information for one shortcut button.
    /// </summary>
    public class frmShortcutInfo : Form
    {
        /// <summary>
        /// This is the Model in which the dialog will work on, if we don't initialize it with some model, it means it is a new model.
        /// </summary>
        public ShortcutModel m_model;
        //Current image name, if it is empty after exiting the dialog, it means the user didn't want any image.
        private string m_strImageName = "";
        //Image directory.
        private string m_strImageDirectory = "";

#region designer code
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        /// <summary>
        /// One-column grid for the packets sent in the On state; dgvOff below it holds the Off
        /// state packets.
        /// </summary>
        private System.Windows.Forms.DataGridView dgvOn;
        private System.Windows.Forms.DataGridView dgvOff;
        private System.Windows.Forms.Label lblPacketOn;
        private System.Windows.Forms.Label lblPacketOff;
        private System.Windows.Forms.Button btnOk;
        private System.Windows.Forms.Label lblPacket;
        /// <summary>
        /// One-column grid for a Simple shortcut's packets; it sits at the same place as dgvOn, so
        /// only one of them is shown at a time.
        /// </summary>
        private System.Windows.Forms.DataGridView dgv;
        private System.Windows.Forms.TextBox txtBoxName;
        private System.Windows.Forms.PictureBox picBoxImage;
        private System.Windows.Forms.Button btnBrowsImage;
        private System.Windows.Forms.ComboBox cmbBoxType;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.Button btnDeleteSimple;
        private System.Windows.Forms.Button btnDeleteOn;
        private System.Windows.Forms.Button btnDeleteOff;
        private System.Windows.Forms.DataGridViewTextBoxColumn colpacketon;
        private System.Windows.Forms.DataGridViewTextBoxColumn colpacketoff;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPacket;
        private System.Windows.Forms.Label label4;
        /// <summary>
        /// Designer range is 0 to 255 (Maximum 255, default Minimum 0).
        /// </summary>
        private System.Windows.Forms.NumericUpDown numUpDownId;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip_SimplePacket;
        private System.Windows.Forms.ToolStripMenuItem insertDELAYToolStripMenuItem;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip_OnPacket;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem1;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip_OffPacket;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem2;
        private System.Windows.Forms.Button btnAddSimple;
        private System.Windows.Forms.Button btnAddOn;
        private System.Windows.Forms.Button btnAddOff;
        /// <summary>
        /// Owns the three context menus created in InitializeComponent and is released in Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        //Constructor. If we don't pass some model, it means we will use the dialog for a new shortcut, and the dialog will create one.
        public frmShortcutInfo(string strImageDirectory, ShortcutModel model=null)
        {
            InitializeComponent();
            // File names are appended to this string with no separator added, so it must end in a
            // path separator: "img\" + "a.png" gives "img\a.png", while "img" would give
            // "imga.png".
            m_strImageDirectory = strImageDirectory;
            // With a null model, Load fills nothing and the combo stays at index -1, which
            // btnOk_Click turns into a Simple shortcut unless the user picks a type.
            m_model = model;
        }

        //Load data in the dialog.
        private void frmShortcutInfo_Load(object sender, EventArgs e)
        {
            //These member controlls dgv, dgvOn, dgvOff will contain the packets for the simple, on and off, buttons types
            if (m_model != null)
            {
                // The model's Id must lie within the control's 0 to 255 range, or setting Value
                // throws.
                numUpDownId.Value = m_model.Id;
                txtBoxName.Text = m_model.Name;
                //If there is some image we show it.
                if (m_model.Image.Length > 0)
                {
                    // When the file is missing, m_strImageName stays empty, so pressing Ok writes
                    // an empty image name back to the model.
                    if (File.Exists(m_strImageDirectory+m_model.Image))
                    {
                        m_strImageName = m_model.Image;
                        picBoxImage.Image = Image.FromFile(m_strImageDirectory+m_model.Image);
                    }
                }
                // Index 0 is "On-Off" and index 1 is "Simple" in the combo's item order;
                // btnOk_Click uses the same mapping in reverse.
                if (m_model.type == EType.On_Off)
                {
                    cmbBoxType.SelectedIndex = 0;
                    VisiblePacketControl(false);
                    // Clear before refilling so the grid holds exactly the model's list in order.
                    dgvOff.Rows.Clear();
                    for (int i = 0; i < m_model.OffPacketList.Count; i++)
                    {
                        dgvOff.Rows.Add(m_model.OffPacketList[i].Packet);
                        if (m_model.OffPacketList[i].Packet.StartsWith("DELAY"))
                        {
                            // Rows.Count - 1 is the row just added, because AllowUserToAddRows is
                            // false and there is no trailing blank new-row line.
                            dgvOff.Rows[dgvOff.Rows.Count - 1].DefaultCellStyle.BackColor = Color.Gold;
                        }
                    }
                    dgvOn.Rows.Clear();
                    for (int i = 0; i < m_model.OnPacketList.Count; i++)
                    {
                        dgvOn.Rows.Add(m_model.OnPacketList[i].Packet);
                        if (m_model.OnPacketList[i].Packet.StartsWith("DELAY"))
                        {
                            dgvOn.Rows[dgvOn.Rows.Count - 1].DefaultCellStyle.BackColor = Color.Gold;
                        }
                    }
                }
                else
                {
                    // Any type other than On_Off is loaded as Simple.
                    cmbBoxType.SelectedIndex = 1;
                    VisiblePacketControl(true);
                    dgv.Rows.Clear();
                    for (int i = 0; i < m_model.SimplePacketList.Count; i++)
                    {
                        dgv.Rows.Add(m_model.SimplePacketList[i].Packet);
                        if (m_model.SimplePacketList[i].Packet.StartsWith("DELAY"))
                        {
                            dgv.Rows[dgv.Rows.Count - 1].DefaultCellStyle.BackColor = Color.Gold;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// true shows the single-list label, grid and buttons and hides the On/Off set; false does
        /// the reverse. The two sets overlap on screen, so exactly one of them is visible.
        /// </summary>
        private void VisiblePacketControl(bool bSimple)
        {
            lblPacket.Visible = bSimple;
            lblPacketOff.Visible = !bSimple;
            lblPacketOn.Visible = !bSimple;
            dgv.Visible = bSimple;
            dgvOff.Visible = !bSimple;
            dgvOn.Visible = !bSimple;
            btnDeleteSimple.Visible = bSimple;
            btnAddSimple.Visible = bSimple;
            btnDeleteOn.Visible = !bSimple;
            btnAddOn.Visible = !bSimple;
            btnDeleteOff.Visible = !bSimple;
            btnAddOff.Visible = !bSimple;
        }

        //If the user change the type of the button.
        private void cmbBoxType_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Index 1 ("Simple") shows the single grid; index 0 or -1 shows the On/Off pair.
            VisiblePacketControl(cmbBoxType.SelectedIndex == 1);
        }
        //Here we update the vlaues in the model passed.
        private void btnOk_Click(object sender, EventArgs e)
        {
            //If there is no model it is a new shortcut.
            if (m_model == null)
            {
                m_model = new ShortcutModel();
            }
            m_model.Name = txtBoxName.Text;
            m_model.Image = m_strImageName;
            // Index 0 maps to On_Off and every other value, including -1 when nothing was picked,
            // maps to Simple.
            m_model.type = cmbBoxType.SelectedIndex == 0 ? EType.On_Off : EType.Simple;
            m_model.Id = Convert.ToInt32(numUpDownId.Value);
            // All three lists are rebuilt whatever the chosen type, so rows in a hidden grid are
            // saved too, and model lists of the other type, which Load never put into a grid, come
            // back empty.
            m_model.SimplePacketList.Clear();
            //We save all the packets in the corresponding grids.
            for (int i = 0; i < dgv.Rows.Count; i++)
            {
                // Skips null or empty cells, such as rows added with an Add button and left blank.
                if (dgv.Rows[i].Cells[0].Value != null && dgv.Rows[i].Cells[0].Value.ToString().Length>0)
                {
                    PacketModel packet = new PacketModel();
                    packet.Packet = dgv.Rows[i].Cells[0].Value.ToString();
                    m_model.SimplePacketList.Add(packet);
                }
            }
            m_model.OnPacketList.Clear();
            for (int i = 0; i < dgvOn.Rows.Count; i++)
            {
                if (dgvOn.Rows[i].Cells[0].Value != null && dgvOn.Rows[i].Cells[0].Value.ToString().Length>0)
                {
                    PacketModel packet = new PacketModel();
                    packet.Packet = dgvOn.Rows[i].Cells[0].Value.ToString();
                    m_model.OnPacketList.Add(packet);
                }
            }
            m_model.OffPacketList.Clear();
            for (int i = 0; i < dgvOff.Rows.Count; i++)
            {
                if (dgvOff.Rows[i].Cells[0].Value != null && dgvOff.Rows[i].Cells[0].Value.ToString().Length>0)
                {
                    PacketModel packet = new PacketModel();
                    packet.Packet = dgvOff.Rows[i].Cells[0].Value.ToString();
                    m_model.OffPacketList.Add(packet);
                }
            }
            // Closing the window any other way skips this method, so an existing model keeps its
            // old values and a new one stays null.
            Close();
        }

        //Here we save the image in the image directory so the program knows it.
        private void btnBrowsImage_Click(object sender, EventArgs e)
        {
            //We show a file open dialog.
            if(openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // Any failure is swallowed. The preview and name are set before File.Copy, and
                // File.Copy throws when a file with that name already exists, so in that case the
                // name points to the file already in the directory.
                try
                {
                    picBoxImage.Image = Image.FromFile(openFileDialog1.FileName);
                    // Only the bare name is kept; Load rebuilds the full path as directory plus
                    // name.
                    m_strImageName = Path.GetFileName(openFileDialog1.FileName);
                    //Here we make a copy of the image selected to our directory.
                    File.Copy(openFileDialog1.FileName, m_strImageDirectory + m_strImageName);
                }
                catch { }
            }
        }

        private void btnDeleteOn_Click(object sender, EventArgs e)
        {
            // The grid uses FullRowSelect, so clicking a cell selects its row and makes it count
            // here.
            if (dgvOn.SelectedRows.Count > 0)
            {
                // Asks for confirmation, showing the number of selected rows.
                if (MessageBox.Show("Are you sure to delete " + dgvOn.SelectedRows.Count.ToString() + " rows?",
                    "", MessageBoxButtons.YesNo) == DialogResult.Yes)
                {
                    foreach (DataGridViewRow dgvr in dgvOn.SelectedRows)
                    {
                        dgvOn.Rows.Remove(dgvr);
                    }
                }
            }
            else
            {
                MessageBox.Show("Please select some rows to delete.");
            }
        }

        private void btnDeleteOff_Click(object sender, EventArgs e)
        {
            if (dgvOff.SelectedRows.Count > 0)
            {
                if (MessageBox.Show("Are you sure to delete " + dgvOff.SelectedRows.Count.ToString() + " rows?",
                    "", MessageBoxButtons.YesNo) == DialogResult.Yes)
                {
                    foreach (DataGridViewRow dgvr in dgvOff.SelectedRows)
                    {
                        dgvOff.Rows.Remove(dgvr);
                    }
                }
            }
            else
            {
                MessageBox.Show("Please select some rows to delete.");
            }
        }

        private void btnDeleteSimple_Click(object sender, EventArgs e)
        {
            if (dgv.SelectedRows.Count > 0)
            {
                if (MessageBox.Show("Are you sure to delete " + dgv.SelectedRows.Count.ToString() + " rows?",
                    "", MessageBoxButtons.YesNo) == DialogResult.Yes)
                {
                    foreach (DataGridViewRow dgvr in dgv.SelectedRows)
                    {
                        dgv.Rows.Remove(dgvr);
                    }
                }
            }
            else
            {
                MessageBox.Show("Please select some rows to delete.");
            }
        }

        /// <summary>
        /// Delete key reuses the button handler; the handlers never read their arguments, so nulls
        /// are passed.
        /// </summary>
        private void dgv_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
            {
                btnDeleteSimple_Click(null, null);
            }
        }

        /// <summary>
        /// Same Delete-key shortcut for the On grid.
        /// </summary>
        private void dgvOn_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
            {
                btnDeleteOn_Click(null, null);
            }
        }

        /// <summary>
        /// Same Delete-key shortcut for the Off grid.
        /// </summary>
        private void dgvOff_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
            {
                btnDeleteOff_Click(null, null);
            }
        }

        /// <summary>
        /// Inserts "DELAY(1000)" above the first selected row. The selected row moves down with the
        /// insert, so its index minus one is the new row: with row 3 selected, the new row goes in
        /// at 3, the selection moves to 4, and row 3 is shaded gold.
        /// </summary>
        private void insertDELAYToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (dgv.SelectedRows.Count == 0)
            {
                return;
            }
            dgv.Rows.Insert(dgv.SelectedRows[0].Index, "DELAY(1000)");
            dgv.Rows[dgv.SelectedRows[0].Index - 1].DefaultCellStyle.BackColor = Color.Gold;
        }

        /// <summary>
        /// Same DELAY insert for the On grid.
        /// </summary>
        private void toolStripMenuItem1_Click(object sender, EventArgs e)
        {
            if (dgvOn.SelectedRows.Count == 0)
            {
                return;
            }
            dgvOn.Rows.Insert(dgvOn.SelectedRows[0].Index, "DELAY(1000)");
            dgvOn.Rows[dgvOn.SelectedRows[0].Index - 1].DefaultCellStyle.BackColor = Color.Gold;
        }

        /// <summary>
        /// Same DELAY insert for the Off grid.
        /// </summary>
        private void toolStripMenuItem2_Click(object sender, EventArgs e)
        {
            if (dgvOff.SelectedRows.Count == 0)
            {
                return;
            }
            dgvOff.Rows.Insert(dgvOff.SelectedRows[0].Index, "DELAY(1000)");
            dgvOff.Rows[dgvOff.SelectedRows[0].Index - 1].DefaultCellStyle.BackColor = Color.Gold;
        }

        /// <summary>
        /// Adds an empty row at the end; btnOk_Click ignores it unless text is typed in.
        /// </summary>
        private void btnAddSimple_Click(object sender, EventArgs e)
        {
            dgv.Rows.Add();
        }

        private void btnAddOn_Click(object sender, EventArgs e)
        {
            dgvOn.Rows.Add();
        }

        private void btnAddOff_Click(object sender, EventArgs e)
        {
            dgvOff.Rows.Add();
        }
#endregion designer code
        #region "Not Graphic Code"

        /// <summary>
        /// Disposes the components container, and with it the context menus, before the base form
        /// cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion
        #region Windows Form Designer generated code

        /// <summary>
        /// Builds the controls: three grids with no automatic new row and full-row selection, each
        /// with its own "Insert DELAY" context menu; combo items in the order On-Off, Simple; and
        /// the id range 0 to 255. The single grid and the On grid, and their Delete and Add
        /// buttons, share the same positions.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmShortcutInfo));
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.dgvOn = new System.Windows.Forms.DataGridView();
            this.colpacketon = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.contextMenuStrip_OnPacket = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.contextMenuStrip_SimplePacket = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.insertDELAYToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.dgvOff = new System.Windows.Forms.DataGridView();
            this.colpacketoff = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.contextMenuStrip_OffPacket = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.lblPacketOn = new System.Windows.Forms.Label();
            this.lblPacketOff = new System.Windows.Forms.Label();
            this.btnOk = new System.Windows.Forms.Button();
            this.lblPacket = new System.Windows.Forms.Label();
            this.dgv = new System.Windows.Forms.DataGridView();
            this.colPacket = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.txtBoxName = new System.Windows.Forms.TextBox();
            this.picBoxImage = new System.Windows.Forms.PictureBox();
            this.btnBrowsImage = new System.Windows.Forms.Button();
            this.cmbBoxType = new System.Windows.Forms.ComboBox();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.btnDeleteSimple = new System.Windows.Forms.Button();
            this.btnDeleteOn = new System.Windows.Forms.Button();
            this.btnDeleteOff = new System.Windows.Forms.Button();
            this.label4 = new System.Windows.Forms.Label();
            this.numUpDownId = new System.Windows.Forms.NumericUpDown();
            this.btnAddSimple = new System.Windows.Forms.Button();
            this.btnAddOn = new System.Windows.Forms.Button();
            this.btnAddOff = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.dgvOn)).BeginInit();
            this.contextMenuStrip_OnPacket.SuspendLayout();
            this.contextMenuStrip_SimplePacket.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvOff)).BeginInit();
            this.contextMenuStrip_OffPacket.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxImage)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numUpDownId)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(38, 22);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(35, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Name";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(38, 49);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(36, 13);
            this.label2.TabIndex = 1;
            this.label2.Text = "Image";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(163, 49);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(31, 13);
            this.label3.TabIndex = 2;
            this.label3.Text = "Type";
            // 
            // dgvOn
            // 
            this.dgvOn.AllowUserToAddRows = false;
            this.dgvOn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvOn.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colpacketon});
            this.dgvOn.ContextMenuStrip = this.contextMenuStrip_OnPacket;
            this.dgvOn.Location = new System.Drawing.Point(38, 118);
            this.dgvOn.Name = "dgvOn";
            this.dgvOn.RowHeadersVisible = false;
            this.dgvOn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvOn.Size = new System.Drawing.Size(335, 150);
            this.dgvOn.TabIndex = 3;
            this.dgvOn.Visible = false;
            this.dgvOn.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dgvOn_KeyDown);
            // 
            // colpacketon
            // 
            this.colpacketon.HeaderText = "Packet";
            this.colpacketon.Name = "colpacketon";
            this.colpacketon.Width = 270;
            // 
            // contextMenuStrip_OnPacket
            // 
            this.contextMenuStrip_OnPacket.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItem1});
            this.contextMenuStrip_OnPacket.Name = "contextMenuStrip1";
            this.contextMenuStrip_OnPacket.Size = new System.Drawing.Size(142, 26);
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(141, 22);
            this.toolStripMenuItem1.Text = "Insert DELAY";
            this.toolStripMenuItem1.Click += new System.EventHandler(this.toolStripMenuItem1_Click);
            // 
            // contextMenuStrip_SimplePacket
            // 
            this.contextMenuStrip_SimplePacket.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.insertDELAYToolStripMenuItem});
            this.contextMenuStrip_SimplePacket.Name = "contextMenuStrip1";
            this.contextMenuStrip_SimplePacket.Size = new System.Drawing.Size(142, 26);
            // 
            // insertDELAYToolStripMenuItem
            // 
            this.insertDELAYToolStripMenuItem.Name = "insertDELAYToolStripMenuItem";
            this.insertDELAYToolStripMenuItem.Size = new System.Drawing.Size(141, 22);
            this.insertDELAYToolStripMenuItem.Text = "Insert DELAY";
            this.insertDELAYToolStripMenuItem.Click += new System.EventHandler(this.insertDELAYToolStripMenuItem_Click);
            // 
            // dgvOff
            // 
            this.dgvOff.AllowUserToAddRows = false;
            this.dgvOff.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvOff.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colpacketoff});
            this.dgvOff.ContextMenuStrip = this.contextMenuStrip_OffPacket;
            this.dgvOff.Location = new System.Drawing.Point(38, 291);
            this.dgvOff.Name = "dgvOff";
            this.dgvOff.RowHeadersVisible = false;
            this.dgvOff.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvOff.Size = new System.Drawing.Size(335, 150);
            this.dgvOff.TabIndex = 4;
            this.dgvOff.Visible = false;
            this.dgvOff.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dgvOff_KeyDown);
            // 
            // colpacketoff
            // 
            this.colpacketoff.HeaderText = "Packet";
            this.colpacketoff.Name = "colpacketoff";
            this.colpacketoff.Width = 270;
            // 
            // contextMenuStrip_OffPacket
            // 
            this.contextMenuStrip_OffPacket.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItem2});
            this.contextMenuStrip_OffPacket.Name = "contextMenuStrip1";
            this.contextMenuStrip_OffPacket.Size = new System.Drawing.Size(142, 26);
            // 
            // toolStripMenuItem2
            // 
            this.toolStripMenuItem2.Name = "toolStripMenuItem2";
            this.toolStripMenuItem2.Size = new System.Drawing.Size(141, 22);
            this.toolStripMenuItem2.Text = "Insert DELAY";
            this.toolStripMenuItem2.Click += new System.EventHandler(this.toolStripMenuItem2_Click);
            // 
            // lblPacketOn
            // 
            this.lblPacketOn.AutoSize = true;
            this.lblPacketOn.Location = new System.Drawing.Point(39, 102);
            this.lblPacketOn.Name = "lblPacketOn";
            this.lblPacketOn.Size = new System.Drawing.Size(95, 13);
            this.lblPacketOn.TabIndex = 5;
            this.lblPacketOn.Text = "Packet in On state";
            this.lblPacketOn.Visible = false;
            // 
            // lblPacketOff
            // 
            this.lblPacketOff.AutoSize = true;
            this.lblPacketOff.Location = new System.Drawing.Point(38, 275);
            this.lblPacketOff.Name = "lblPacketOff";
            this.lblPacketOff.Size = new System.Drawing.Size(95, 13);
            this.lblPacketOff.TabIndex = 6;
            this.lblPacketOff.Text = "Packet in Off state";
            this.lblPacketOff.Visible = false;
            // 
            // btnOk
            // 
            this.btnOk.Location = new System.Drawing.Point(163, 463);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(75, 23);
            this.btnOk.TabIndex = 7;
            this.btnOk.Text = "Ok";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // lblPacket
            // 
            this.lblPacket.AutoSize = true;
            this.lblPacket.Location = new System.Drawing.Point(38, 102);
            this.lblPacket.Name = "lblPacket";
            this.lblPacket.Size = new System.Drawing.Size(41, 13);
            this.lblPacket.TabIndex = 8;
            this.lblPacket.Text = "Packet";
            this.lblPacket.Visible = false;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colPacket});
            this.dgv.ContextMenuStrip = this.contextMenuStrip_SimplePacket;
            this.dgv.Location = new System.Drawing.Point(38, 118);
            this.dgv.Name = "dgv";
            this.dgv.RowHeadersVisible = false;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(335, 150);
            this.dgv.TabIndex = 9;
            this.dgv.Visible = false;
            this.dgv.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dgv_KeyDown);
            // 
            // colPacket
            // 
            this.colPacket.HeaderText = "Packet";
            this.colPacket.Name = "colPacket";
            this.colPacket.Width = 270;
            // 
            // txtBoxName
            // 
            this.txtBoxName.Location = new System.Drawing.Point(80, 18);
            this.txtBoxName.Name = "txtBoxName";
            this.txtBoxName.Size = new System.Drawing.Size(293, 20);
            this.txtBoxName.TabIndex = 10;
            // 
            // picBoxImage
            // 
            this.picBoxImage.Location = new System.Drawing.Point(107, 43);
            this.picBoxImage.Name = "picBoxImage";
            this.picBoxImage.Size = new System.Drawing.Size(55, 55);
            this.picBoxImage.TabIndex = 11;
            this.picBoxImage.TabStop = false;
            // 
            // btnBrowsImage
            // 
            this.btnBrowsImage.Location = new System.Drawing.Point(80, 43);
            this.btnBrowsImage.Name = "btnBrowsImage";
            this.btnBrowsImage.Size = new System.Drawing.Size(24, 24);
            this.btnBrowsImage.TabIndex = 12;
            this.btnBrowsImage.Text = "...";
            this.btnBrowsImage.UseVisualStyleBackColor = true;
            this.btnBrowsImage.Click += new System.EventHandler(this.btnBrowsImage_Click);
            // 
            // cmbBoxType
            // 
            this.cmbBoxType.FormattingEnabled = true;
            this.cmbBoxType.Items.AddRange(new object[] {
            "On-Off",
            "Simple"});
            this.cmbBoxType.Location = new System.Drawing.Point(198, 45);
            this.cmbBoxType.Name = "cmbBoxType";
            this.cmbBoxType.Size = new System.Drawing.Size(53, 21);
            this.cmbBoxType.TabIndex = 13;
            this.cmbBoxType.SelectedIndexChanged += new System.EventHandler(this.cmbBoxType_SelectedIndexChanged);
            // 
            // btnDeleteSimple
            // 
            this.btnDeleteSimple.Image = global::RenraDex.Properties.Resources.DeleteHS;
            this.btnDeleteSimple.Location = new System.Drawing.Point(377, 118);
            this.btnDeleteSimple.Name = "btnDeleteSimple";
            this.btnDeleteSimple.Size = new System.Drawing.Size(20, 20);
            this.btnDeleteSimple.TabIndex = 14;
            this.btnDeleteSimple.UseVisualStyleBackColor = true;
            this.btnDeleteSimple.Visible = false;
            this.btnDeleteSimple.Click += new System.EventHandler(this.btnDeleteSimple_Click);
            // 
            // btnDeleteOn
            // 
            this.btnDeleteOn.Image = global::RenraDex.Properties.Resources.DeleteHS;
            this.btnDeleteOn.Location = new System.Drawing.Point(377, 118);
            this.btnDeleteOn.Name = "btnDeleteOn";
            this.btnDeleteOn.Size = new System.Drawing.Size(20, 20);
            this.btnDeleteOn.TabIndex = 15;
            this.btnDeleteOn.UseVisualStyleBackColor = true;
            this.btnDeleteOn.Visible = false;
            this.btnDeleteOn.Click += new System.EventHandler(this.btnDeleteOn_Click);
            // 
            // btnDeleteOff
            // 
            this.btnDeleteOff.Image = global::RenraDex.Properties.Resources.DeleteHS;
            this.btnDeleteOff.Location = new System.Drawing.Point(377, 291);
            this.btnDeleteOff.Name = "btnDeleteOff";
            this.btnDeleteOff.Size = new System.Drawing.Size(20, 20);
            this.btnDeleteOff.TabIndex = 16;
            this.btnDeleteOff.UseVisualStyleBackColor = true;
            this.btnDeleteOff.Visible = false;
            this.btnDeleteOff.Click += new System.EventHandler(this.btnDeleteOff_Click);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(267, 49);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(16, 13);
            this.label4.TabIndex = 17;
            this.label4.Text = "Id";
            // 
            // numUpDownId
            // 
            this.numUpDownId.Location = new System.Drawing.Point(289, 45);
            this.numUpDownId.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.numUpDownId.Name = "numUpDownId";
            this.numUpDownId.Size = new System.Drawing.Size(84, 20);
            this.numUpDownId.TabIndex = 18;
            // 
            // btnAddSimple
            // 
            this.btnAddSimple.Image = global::RenraDex.Properties.Resources.Wmploc_015;
            this.btnAddSimple.Location = new System.Drawing.Point(377, 140);
            this.btnAddSimple.Name = "btnAddSimple";
            this.btnAddSimple.Size = new System.Drawing.Size(20, 20);
            this.btnAddSimple.TabIndex = 21;
            this.btnAddSimple.UseVisualStyleBackColor = true;
            this.btnAddSimple.Click += new System.EventHandler(this.btnAddSimple_Click);
            // 
            // btnAddOn
            // 
            this.btnAddOn.Image = global::RenraDex.Properties.Resources.Wmploc_015;
            this.btnAddOn.Location = new System.Drawing.Point(377, 140);
            this.btnAddOn.Name = "btnAddOn";
            this.btnAddOn.Size = new System.Drawing.Size(20, 20);
            this.btnAddOn.TabIndex = 22;
            this.btnAddOn.UseVisualStyleBackColor = true;
            this.btnAddOn.Click += new System.EventHandler(this.btnAddOn_Click);
            // 
            // btnAddOff
            // 
            this.btnAddOff.Image = global::RenraDex.Properties.Resources.Wmploc_015;
            this.btnAddOff.Location = new System.Drawing.Point(377, 313);
            this.btnAddOff.Name = "btnAddOff";
            this.btnAddOff.Size = new System.Drawing.Size(20, 20);
            this.btnAddOff.TabIndex = 23;
            this.btnAddOff.UseVisualStyleBackColor = true;
            this.btnAddOff.Click += new System.EventHandler(this.btnAddOff_Click);
            // 
            // frmShortcutInfo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(411, 512);
            this.Controls.Add(this.btnAddOff);
            this.Controls.Add(this.btnAddOn);
            this.Controls.Add(this.btnAddSimple);
            this.Controls.Add(this.numUpDownId);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.btnDeleteOff);
            this.Controls.Add(this.btnDeleteOn);
            this.Controls.Add(this.btnDeleteSimple);
            this.Controls.Add(this.cmbBoxType);
            this.Controls.Add(this.btnBrowsImage);
            this.Controls.Add(this.picBoxImage);
            this.Controls.Add(this.txtBoxName);
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.lblPacket);
            this.Controls.Add(this.btnOk);
            this.Controls.Add(this.lblPacketOff);
            this.Controls.Add(this.lblPacketOn);
            this.Controls.Add(this.dgvOff);
            this.Controls.Add(this.dgvOn);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmShortcutInfo";
            this.Text = "Shortcut Info";
            this.Load += new System.EventHandler(this.frmShortcutInfo_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgvOn)).EndInit();
            this.contextMenuStrip_OnPacket.ResumeLayout(false);
            this.contextMenuStrip_SimplePacket.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvOff)).EndInit();
            this.contextMenuStrip_OffPacket.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxImage)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numUpDownId)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        
    }
}
