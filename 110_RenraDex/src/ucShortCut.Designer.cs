namespace RenraDex
{
    partial class ucShortCut
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucShortCut));
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.toolStripShorcuts = new System.Windows.Forms.ToolStrip();
            this.cmsShortcutPacket = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.editToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnSave = new System.Windows.Forms.Button();
            this.chBoxEditMode = new System.Windows.Forms.CheckBox();
            this.btnAdd = new System.Windows.Forms.Button();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.tableLayoutPanel2.SuspendLayout();
            this.cmsShortcutPacket.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.BackColor = System.Drawing.Color.LightSteelBlue;
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Controls.Add(this.toolStripShorcuts, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(663, 58);
            this.tableLayoutPanel2.TabIndex = 4;
            // 
            // toolStripShorcuts
            // 
            this.toolStripShorcuts.AllowItemReorder = true;
            this.toolStripShorcuts.BackColor = System.Drawing.Color.LightSteelBlue;
            this.toolStripShorcuts.ContextMenuStrip = this.cmsShortcutPacket;
            this.toolStripShorcuts.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStripShorcuts.ImageScalingSize = new System.Drawing.Size(40, 40);
            this.toolStripShorcuts.Location = new System.Drawing.Point(63, 0);
            this.toolStripShorcuts.Name = "toolStripShorcuts";
            this.toolStripShorcuts.Size = new System.Drawing.Size(600, 58);
            this.toolStripShorcuts.TabIndex = 4;
            this.toolStripShorcuts.Text = "toolStrip1";
            // 
            // cmsShortcutPacket
            // 
            this.cmsShortcutPacket.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.editToolStripMenuItem,
            this.deleteToolStripMenuItem});
            this.cmsShortcutPacket.Name = "cmsSubjectName";
            this.cmsShortcutPacket.Size = new System.Drawing.Size(108, 48);
            // 
            // editToolStripMenuItem
            // 
            this.editToolStripMenuItem.Image = global::RenraDex.Properties.Resources.EditInformationHS;
            this.editToolStripMenuItem.Name = "editToolStripMenuItem";
            this.editToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.editToolStripMenuItem.Text = "Edit";
            this.editToolStripMenuItem.Click += new System.EventHandler(this.editToolStripMenuItem_Click);
            // 
            // deleteToolStripMenuItem
            // 
            this.deleteToolStripMenuItem.Image = global::RenraDex.Properties.Resources.delete;
            this.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem";
            this.deleteToolStripMenuItem.Size = new System.Drawing.Size(107, 22);
            this.deleteToolStripMenuItem.Text = "Delete";
            this.deleteToolStripMenuItem.Click += new System.EventHandler(this.deleteToolStripMenuItem_Click);
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.LightSteelBlue;
            this.panel1.Controls.Add(this.btnSave);
            this.panel1.Controls.Add(this.chBoxEditMode);
            this.panel1.Controls.Add(this.btnAdd);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(57, 52);
            this.panel1.TabIndex = 7;
            // 
            // btnSave
            // 
            this.btnSave.Image = global::RenraDex.Properties.Resources.saveHS1;
            this.btnSave.Location = new System.Drawing.Point(28, 0);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(28, 26);
            this.btnSave.TabIndex = 9;
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // chBoxEditMode
            // 
            this.chBoxEditMode.AutoSize = true;
            this.chBoxEditMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.chBoxEditMode.ForeColor = System.Drawing.Color.RoyalBlue;
            this.chBoxEditMode.Location = new System.Drawing.Point(7, 32);
            this.chBoxEditMode.Name = "chBoxEditMode";
            this.chBoxEditMode.Size = new System.Drawing.Size(42, 17);
            this.chBoxEditMode.TabIndex = 7;
            this.chBoxEditMode.Text = "Edit";
            this.chBoxEditMode.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.chBoxEditMode.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage;
            this.chBoxEditMode.UseVisualStyleBackColor = true;
            this.chBoxEditMode.CheckedChanged += new System.EventHandler(this.chBoxEditMode_CheckedChanged);
            // 
            // btnAdd
            // 
            this.btnAdd.Image = global::RenraDex.Properties.Resources.Wmploc_015;
            this.btnAdd.Location = new System.Drawing.Point(0, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(28, 26);
            this.btnAdd.TabIndex = 6;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "PlayHS.png");
            this.imageList1.Images.SetKeyName(1, "StopHS.png");
            this.imageList1.Images.SetKeyName(2, "RecordHS.png");
            this.imageList1.Images.SetKeyName(3, "PauseRecorderHS.png");
            // 
            // ucShortCut
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.Controls.Add(this.tableLayoutPanel2);
            this.Name = "ucShortCut";
            this.Size = new System.Drawing.Size(663, 58);
            this.Load += new System.EventHandler(this.ucShortCut_Load);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.cmsShortcutPacket.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.ToolStrip toolStripShorcuts;
        private System.Windows.Forms.Button btnAdd;
        private System.Windows.Forms.ContextMenuStrip cmsShortcutPacket;
        private System.Windows.Forms.ToolStripMenuItem editToolStripMenuItem;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.ToolStripMenuItem deleteToolStripMenuItem;
        private System.Windows.Forms.CheckBox chBoxEditMode;
        private System.Windows.Forms.Button btnSave;
    }
}
