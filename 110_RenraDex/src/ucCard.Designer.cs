namespace RenraDex
{
    partial class ucCard
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucCard));
            this.cmsDynamicItems = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.pnlChannel = new System.Windows.Forms.Panel();
            this.lblWriteChannel = new System.Windows.Forms.Label();
            this.lblReadChannel = new System.Windows.Forms.Label();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnGetUIIni = new System.Windows.Forms.Button();
            this.pnlPngUI = new System.Windows.Forms.Panel();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblLessMoreChannel = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.chBoxAllWriteDataChannel = new System.Windows.Forms.CheckBox();
            this.chBoxAllWriteVoiceChannel = new System.Windows.Forms.CheckBox();
            this.chBoxAllReadDataChannel = new System.Windows.Forms.CheckBox();
            this.chBoxAllReadVoiceChannel = new System.Windows.Forms.CheckBox();
            this.tabPage2 = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.pnlWriteBuffer = new System.Windows.Forms.Panel();
            this.pnlReadBuffer = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.chBoxAllReadBuffer = new System.Windows.Forms.CheckBox();
            this.lblReadBuffer = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.chBoxAllWriteBuffer = new System.Windows.Forms.CheckBox();
            this.lblWriteBuffer = new System.Windows.Forms.Label();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.tableLayoutPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.tabControl1.SuspendLayout();
            this.tabPage1.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel3.SuspendLayout();
            this.tabPage2.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmsDynamicItems
            // 
            this.cmsDynamicItems.Name = "cmsChannel";
            this.cmsDynamicItems.Size = new System.Drawing.Size(61, 4);
            this.cmsDynamicItems.Opening += new System.ComponentModel.CancelEventHandler(this.cmsDynamicItems_Opening);
            // 
            // pnlChannel
            // 
            this.pnlChannel.AutoScroll = true;
            this.pnlChannel.BackColor = System.Drawing.Color.AliceBlue;
            this.pnlChannel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlChannel.Location = new System.Drawing.Point(3, 52);
            this.pnlChannel.Name = "pnlChannel";
            this.pnlChannel.Size = new System.Drawing.Size(591, 289);
            this.pnlChannel.TabIndex = 1;
            // 
            // lblWriteChannel
            // 
            this.lblWriteChannel.AutoSize = true;
            this.lblWriteChannel.Location = new System.Drawing.Point(180, 2);
            this.lblWriteChannel.Name = "lblWriteChannel";
            this.lblWriteChannel.Size = new System.Drawing.Size(77, 13);
            this.lblWriteChannel.TabIndex = 7;
            this.lblWriteChannel.Text = "Write Channel ";
            this.lblWriteChannel.Visible = false;
            // 
            // lblReadChannel
            // 
            this.lblReadChannel.AutoSize = true;
            this.lblReadChannel.Location = new System.Drawing.Point(27, 2);
            this.lblReadChannel.Name = "lblReadChannel";
            this.lblReadChannel.Size = new System.Drawing.Size(78, 13);
            this.lblReadChannel.TabIndex = 6;
            this.lblReadChannel.Text = "Read Channel ";
            this.lblReadChannel.Visible = false;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.tabControl1, 0, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.89222F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(617, 442);
            this.tableLayoutPanel1.TabIndex = 5;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.AliceBlue;
            this.panel1.Controls.Add(this.btnGetUIIni);
            this.panel1.Controls.Add(this.pnlPngUI);
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(611, 54);
            this.panel1.TabIndex = 0;
            this.panel1.Paint += new System.Windows.Forms.PaintEventHandler(this.panel1_Paint);
            // 
            // btnGetUIIni
            // 
            this.btnGetUIIni.Image = global::RenraDex.Properties.Resources.RepeatHS1;
            this.btnGetUIIni.Location = new System.Drawing.Point(0, 3);
            this.btnGetUIIni.Name = "btnGetUIIni";
            this.btnGetUIIni.Size = new System.Drawing.Size(20, 20);
            this.btnGetUIIni.TabIndex = 2;
            this.btnGetUIIni.UseVisualStyleBackColor = true;
            this.btnGetUIIni.Click += new System.EventHandler(this.btnGetUIIni_Click);
            // 
            // pnlPngUI
            // 
            this.pnlPngUI.Location = new System.Drawing.Point(123, 3);
            this.pnlPngUI.Name = "pnlPngUI";
            this.pnlPngUI.Size = new System.Drawing.Size(50, 50);
            this.pnlPngUI.TabIndex = 1;
            // 
            // pictureBox1
            // 
            this.pictureBox1.BackColor = System.Drawing.Color.Transparent;
            this.pictureBox1.ContextMenuStrip = this.cmsDynamicItems;
            this.pictureBox1.Image = global::RenraDex.Properties.Resources.TelsaCard;
            this.pictureBox1.Location = new System.Drawing.Point(20, 3);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(100, 50);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.pictureBox1_MouseDown);
            // 
            // tabControl1
            // 
            this.tabControl1.Controls.Add(this.tabPage1);
            this.tabControl1.Controls.Add(this.tabPage2);
            this.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabControl1.Location = new System.Drawing.Point(3, 63);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(611, 376);
            this.tabControl1.TabIndex = 16;
            // 
            // tabPage1
            // 
            this.tabPage1.BackColor = System.Drawing.Color.AliceBlue;
            this.tabPage1.Controls.Add(this.tableLayoutPanel3);
            this.tabPage1.Location = new System.Drawing.Point(4, 22);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(603, 350);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.Text = "Channels";
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.BackColor = System.Drawing.Color.AliceBlue;
            this.tableLayoutPanel3.ColumnCount = 1;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Controls.Add(this.panel2, 0, 1);
            this.tableLayoutPanel3.Controls.Add(this.pnlChannel, 0, 2);
            this.tableLayoutPanel3.Controls.Add(this.panel3, 0, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 3;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(597, 344);
            this.tableLayoutPanel3.TabIndex = 2;
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.Color.AliceBlue;
            this.panel2.Controls.Add(this.lblLessMoreChannel);
            this.panel2.Controls.Add(this.lblReadChannel);
            this.panel2.Controls.Add(this.lblWriteChannel);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 28);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(591, 18);
            this.panel2.TabIndex = 0;
            // 
            // lblLessMoreChannel
            // 
            this.lblLessMoreChannel.AutoSize = true;
            this.lblLessMoreChannel.Font = new System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLessMoreChannel.ForeColor = System.Drawing.Color.Blue;
            this.lblLessMoreChannel.Location = new System.Drawing.Point(0, -3);
            this.lblLessMoreChannel.Name = "lblLessMoreChannel";
            this.lblLessMoreChannel.Size = new System.Drawing.Size(21, 24);
            this.lblLessMoreChannel.TabIndex = 9;
            this.lblLessMoreChannel.Text = "+";
            this.lblLessMoreChannel.Click += new System.EventHandler(this.lblLessMoreChannel_Click);
            // 
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.Color.AliceBlue;
            this.panel3.Controls.Add(this.chBoxAllWriteDataChannel);
            this.panel3.Controls.Add(this.chBoxAllWriteVoiceChannel);
            this.panel3.Controls.Add(this.chBoxAllReadDataChannel);
            this.panel3.Controls.Add(this.chBoxAllReadVoiceChannel);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(591, 19);
            this.panel3.TabIndex = 2;
            // 
            // chBoxAllWriteDataChannel
            // 
            this.chBoxAllWriteDataChannel.AutoSize = true;
            this.chBoxAllWriteDataChannel.Location = new System.Drawing.Point(431, 2);
            this.chBoxAllWriteDataChannel.Name = "chBoxAllWriteDataChannel";
            this.chBoxAllWriteDataChannel.Size = new System.Drawing.Size(138, 17);
            this.chBoxAllWriteDataChannel.TabIndex = 3;
            this.chBoxAllWriteDataChannel.Text = "All Write Data Channels";
            this.chBoxAllWriteDataChannel.UseVisualStyleBackColor = true;
            // 
            // chBoxAllWriteVoiceChannel
            // 
            this.chBoxAllWriteVoiceChannel.AutoSize = true;
            this.chBoxAllWriteVoiceChannel.Location = new System.Drawing.Point(288, 2);
            this.chBoxAllWriteVoiceChannel.Name = "chBoxAllWriteVoiceChannel";
            this.chBoxAllWriteVoiceChannel.Size = new System.Drawing.Size(142, 17);
            this.chBoxAllWriteVoiceChannel.TabIndex = 2;
            this.chBoxAllWriteVoiceChannel.Text = "All Write Voice Channels";
            this.chBoxAllWriteVoiceChannel.UseVisualStyleBackColor = true;
            // 
            // chBoxAllReadDataChannel
            // 
            this.chBoxAllReadDataChannel.AutoSize = true;
            this.chBoxAllReadDataChannel.Location = new System.Drawing.Point(148, 2);
            this.chBoxAllReadDataChannel.Name = "chBoxAllReadDataChannel";
            this.chBoxAllReadDataChannel.Size = new System.Drawing.Size(139, 17);
            this.chBoxAllReadDataChannel.TabIndex = 1;
            this.chBoxAllReadDataChannel.Text = "All Read Data Channels";
            this.chBoxAllReadDataChannel.UseVisualStyleBackColor = true;
            // 
            // chBoxAllReadVoiceChannel
            // 
            this.chBoxAllReadVoiceChannel.AutoSize = true;
            this.chBoxAllReadVoiceChannel.Location = new System.Drawing.Point(4, 2);
            this.chBoxAllReadVoiceChannel.Name = "chBoxAllReadVoiceChannel";
            this.chBoxAllReadVoiceChannel.Size = new System.Drawing.Size(143, 17);
            this.chBoxAllReadVoiceChannel.TabIndex = 0;
            this.chBoxAllReadVoiceChannel.Text = "All Read Voice Channels";
            this.chBoxAllReadVoiceChannel.UseVisualStyleBackColor = true;
            // 
            // tabPage2
            // 
            this.tabPage2.BackColor = System.Drawing.Color.AliceBlue;
            this.tabPage2.Controls.Add(this.tableLayoutPanel2);
            this.tabPage2.Location = new System.Drawing.Point(4, 22);
            this.tabPage2.Name = "tabPage2";
            this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage2.Size = new System.Drawing.Size(603, 350);
            this.tabPage2.TabIndex = 1;
            this.tabPage2.Text = "Buffers";
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.AutoScroll = true;
            this.tableLayoutPanel2.BackColor = System.Drawing.Color.AliceBlue;
            this.tableLayoutPanel2.ColumnCount = 1;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Controls.Add(this.pnlWriteBuffer, 0, 3);
            this.tableLayoutPanel2.Controls.Add(this.pnlReadBuffer, 0, 1);
            this.tableLayoutPanel2.Controls.Add(this.panel4, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.panel5, 0, 2);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 4;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25F));
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(597, 344);
            this.tableLayoutPanel2.TabIndex = 16;
            // 
            // pnlWriteBuffer
            // 
            this.pnlWriteBuffer.AutoScroll = true;
            this.pnlWriteBuffer.BackColor = System.Drawing.Color.AliceBlue;
            this.pnlWriteBuffer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWriteBuffer.Location = new System.Drawing.Point(3, 200);
            this.pnlWriteBuffer.Name = "pnlWriteBuffer";
            this.pnlWriteBuffer.Size = new System.Drawing.Size(591, 141);
            this.pnlWriteBuffer.TabIndex = 15;
            // 
            // pnlReadBuffer
            // 
            this.pnlReadBuffer.AutoScroll = true;
            this.pnlReadBuffer.BackColor = System.Drawing.Color.AliceBlue;
            this.pnlReadBuffer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlReadBuffer.Location = new System.Drawing.Point(3, 28);
            this.pnlReadBuffer.Name = "pnlReadBuffer";
            this.pnlReadBuffer.Size = new System.Drawing.Size(591, 141);
            this.pnlReadBuffer.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.BackColor = System.Drawing.Color.AliceBlue;
            this.panel4.Controls.Add(this.chBoxAllReadBuffer);
            this.panel4.Controls.Add(this.lblReadBuffer);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(3, 3);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(591, 19);
            this.panel4.TabIndex = 16;
            // 
            // chBoxAllReadBuffer
            // 
            this.chBoxAllReadBuffer.AutoSize = true;
            this.chBoxAllReadBuffer.Location = new System.Drawing.Point(86, 1);
            this.chBoxAllReadBuffer.Name = "chBoxAllReadBuffer";
            this.chBoxAllReadBuffer.Size = new System.Drawing.Size(102, 17);
            this.chBoxAllReadBuffer.TabIndex = 14;
            this.chBoxAllReadBuffer.Text = "All Read Buffers";
            this.chBoxAllReadBuffer.UseVisualStyleBackColor = true;
            // 
            // lblReadBuffer
            // 
            this.lblReadBuffer.AutoSize = true;
            this.lblReadBuffer.Location = new System.Drawing.Point(3, 3);
            this.lblReadBuffer.Name = "lblReadBuffer";
            this.lblReadBuffer.Size = new System.Drawing.Size(67, 13);
            this.lblReadBuffer.TabIndex = 13;
            this.lblReadBuffer.Text = "Read Buffer ";
            // 
            // panel5
            // 
            this.panel5.BackColor = System.Drawing.Color.AliceBlue;
            this.panel5.Controls.Add(this.chBoxAllWriteBuffer);
            this.panel5.Controls.Add(this.lblWriteBuffer);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(3, 175);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(591, 19);
            this.panel5.TabIndex = 17;
            // 
            // chBoxAllWriteBuffer
            // 
            this.chBoxAllWriteBuffer.AutoSize = true;
            this.chBoxAllWriteBuffer.Location = new System.Drawing.Point(86, 0);
            this.chBoxAllWriteBuffer.Name = "chBoxAllWriteBuffer";
            this.chBoxAllWriteBuffer.Size = new System.Drawing.Size(101, 17);
            this.chBoxAllWriteBuffer.TabIndex = 15;
            this.chBoxAllWriteBuffer.Text = "All Write Buffers";
            this.chBoxAllWriteBuffer.UseVisualStyleBackColor = true;
            // 
            // lblWriteBuffer
            // 
            this.lblWriteBuffer.AutoSize = true;
            this.lblWriteBuffer.Location = new System.Drawing.Point(3, 2);
            this.lblWriteBuffer.Name = "lblWriteBuffer";
            this.lblWriteBuffer.Size = new System.Drawing.Size(66, 13);
            this.lblWriteBuffer.TabIndex = 14;
            this.lblWriteBuffer.Text = "Write Buffer ";
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "Ok-Blue.bmp");
            // 
            // ucCard
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "ucCard";
            this.Size = new System.Drawing.Size(617, 442);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.tabControl1.ResumeLayout(false);
            this.tabPage1.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.tabPage2.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Panel pnlChannel;
        private System.Windows.Forms.ContextMenuStrip cmsDynamicItems;
        private System.Windows.Forms.Label lblWriteChannel;
        private System.Windows.Forms.Label lblReadChannel;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel pnlReadBuffer;
        private System.Windows.Forms.Label lblWriteBuffer;
        private System.Windows.Forms.Label lblReadBuffer;
        private System.Windows.Forms.Panel pnlWriteBuffer;
        private System.Windows.Forms.TabControl tabControl1;
        private System.Windows.Forms.TabPage tabPage1;
        private System.Windows.Forms.TabPage tabPage2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel pnlPngUI;
        private System.Windows.Forms.Label lblLessMoreChannel;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.CheckBox chBoxAllWriteDataChannel;
        private System.Windows.Forms.CheckBox chBoxAllWriteVoiceChannel;
        private System.Windows.Forms.CheckBox chBoxAllReadDataChannel;
        private System.Windows.Forms.CheckBox chBoxAllReadVoiceChannel;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.CheckBox chBoxAllReadBuffer;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.CheckBox chBoxAllWriteBuffer;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.Button btnGetUIIni;
    }
}
