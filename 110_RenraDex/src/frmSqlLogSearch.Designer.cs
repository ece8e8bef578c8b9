namespace RenraDex
{
    partial class frmSqlLogSearch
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

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSqlLogSearch));
            this.label1 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.txtBoxServerName = new System.Windows.Forms.TextBox();
            this.cmbBoxSender = new System.Windows.Forms.ComboBox();
            this.cmbBoxReceiver = new System.Windows.Forms.ComboBox();
            this.rbtnSearchByItem = new System.Windows.Forms.RadioButton();
            this.rbtnSearchByPacket = new System.Windows.Forms.RadioButton();
            this.pnlSearchByItem = new System.Windows.Forms.Panel();
            this.txtBoxCardJumper = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.txtBoxIndexValue = new System.Windows.Forms.TextBox();
            this.cmbBoxIndexName = new System.Windows.Forms.ComboBox();
            this.cmbBoxSubjectName = new System.Windows.Forms.ComboBox();
            this.cmbBoxSubjectCode = new System.Windows.Forms.ComboBox();
            this.label11 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.pnlSearchByPacket = new System.Windows.Forms.Panel();
            this.btnCreateTextPacket = new System.Windows.Forms.Button();
            this.btnCreateBinaryPacket = new System.Windows.Forms.Button();
            this.txtBoxTextPacket = new System.Windows.Forms.TextBox();
            this.txtBoxBinaryPacket = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.txtBoxSearchQuery = new System.Windows.Forms.TextBox();
            this.btnSearch = new System.Windows.Forms.Button();
            this.pnlSearchByItem.SuspendLayout();
            this.pnlSearchByPacket.SuspendLayout();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(8, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(69, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Server Name";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(8, 40);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(41, 13);
            this.label3.TabIndex = 2;
            this.label3.Text = "Sender";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(275, 40);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(50, 13);
            this.label4.TabIndex = 3;
            this.label4.Text = "Receiver";
            // 
            // txtBoxServerName
            // 
            this.txtBoxServerName.Location = new System.Drawing.Point(113, 5);
            this.txtBoxServerName.Name = "txtBoxServerName";
            this.txtBoxServerName.Size = new System.Drawing.Size(145, 20);
            this.txtBoxServerName.TabIndex = 11;
            this.txtBoxServerName.TextChanged += new System.EventHandler(this.txtBoxServerName_TextChanged);
            // 
            // cmbBoxSender
            // 
            this.cmbBoxSender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxSender.FormattingEnabled = true;
            this.cmbBoxSender.Location = new System.Drawing.Point(113, 36);
            this.cmbBoxSender.Name = "cmbBoxSender";
            this.cmbBoxSender.Size = new System.Drawing.Size(145, 21);
            this.cmbBoxSender.TabIndex = 13;
            this.cmbBoxSender.SelectedIndexChanged += new System.EventHandler(this.cmbBoxSender_SelectedIndexChanged);
            // 
            // cmbBoxReceiver
            // 
            this.cmbBoxReceiver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxReceiver.FormattingEnabled = true;
            this.cmbBoxReceiver.Location = new System.Drawing.Point(359, 36);
            this.cmbBoxReceiver.Name = "cmbBoxReceiver";
            this.cmbBoxReceiver.Size = new System.Drawing.Size(145, 21);
            this.cmbBoxReceiver.TabIndex = 14;
            this.cmbBoxReceiver.SelectedIndexChanged += new System.EventHandler(this.cmbBoxReceiver_SelectedIndexChanged);
            // 
            // rbtnSearchByItem
            // 
            this.rbtnSearchByItem.AutoSize = true;
            this.rbtnSearchByItem.Checked = true;
            this.rbtnSearchByItem.Location = new System.Drawing.Point(8, 67);
            this.rbtnSearchByItem.Name = "rbtnSearchByItem";
            this.rbtnSearchByItem.Size = new System.Drawing.Size(101, 17);
            this.rbtnSearchByItem.TabIndex = 19;
            this.rbtnSearchByItem.TabStop = true;
            this.rbtnSearchByItem.Text = "Search by Items";
            this.rbtnSearchByItem.UseVisualStyleBackColor = true;
            this.rbtnSearchByItem.CheckedChanged += new System.EventHandler(this.rbtnSearchByItem_CheckedItem);
            // 
            // rbtnSearchByPacket
            // 
            this.rbtnSearchByPacket.AutoSize = true;
            this.rbtnSearchByPacket.Location = new System.Drawing.Point(8, 219);
            this.rbtnSearchByPacket.Name = "rbtnSearchByPacket";
            this.rbtnSearchByPacket.Size = new System.Drawing.Size(110, 17);
            this.rbtnSearchByPacket.TabIndex = 20;
            this.rbtnSearchByPacket.Text = "Search by Packet";
            this.rbtnSearchByPacket.UseVisualStyleBackColor = true;
            this.rbtnSearchByPacket.CheckedChanged += new System.EventHandler(this.rbtnSearchByPacket_CheckedChanged);
            // 
            // pnlSearchByItem
            // 
            this.pnlSearchByItem.Controls.Add(this.txtBoxCardJumper);
            this.pnlSearchByItem.Controls.Add(this.label9);
            this.pnlSearchByItem.Controls.Add(this.txtBoxIndexValue);
            this.pnlSearchByItem.Controls.Add(this.cmbBoxIndexName);
            this.pnlSearchByItem.Controls.Add(this.cmbBoxSubjectName);
            this.pnlSearchByItem.Controls.Add(this.cmbBoxSubjectCode);
            this.pnlSearchByItem.Controls.Add(this.label11);
            this.pnlSearchByItem.Controls.Add(this.label10);
            this.pnlSearchByItem.Controls.Add(this.label8);
            this.pnlSearchByItem.Controls.Add(this.label7);
            this.pnlSearchByItem.Location = new System.Drawing.Point(5, 97);
            this.pnlSearchByItem.Name = "pnlSearchByItem";
            this.pnlSearchByItem.Size = new System.Drawing.Size(524, 108);
            this.pnlSearchByItem.TabIndex = 21;
            // 
            // txtBoxCardJumper
            // 
            this.txtBoxCardJumper.Location = new System.Drawing.Point(107, 70);
            this.txtBoxCardJumper.Name = "txtBoxCardJumper";
            this.txtBoxCardJumper.Size = new System.Drawing.Size(145, 20);
            this.txtBoxCardJumper.TabIndex = 28;
            this.txtBoxCardJumper.TextChanged += new System.EventHandler(this.txtBoxCardJumper_TextChanged);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(2, 74);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(66, 13);
            this.label9.TabIndex = 27;
            this.label9.Text = "Card Jumper";
            // 
            // txtBoxIndexValue
            // 
            this.txtBoxIndexValue.Location = new System.Drawing.Point(353, 38);
            this.txtBoxIndexValue.Name = "txtBoxIndexValue";
            this.txtBoxIndexValue.Size = new System.Drawing.Size(145, 20);
            this.txtBoxIndexValue.TabIndex = 26;
            this.txtBoxIndexValue.TextChanged += new System.EventHandler(this.txtBoxIndexValue_TextChanged);
            // 
            // cmbBoxIndexName
            // 
            this.cmbBoxIndexName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxIndexName.FormattingEnabled = true;
            this.cmbBoxIndexName.Location = new System.Drawing.Point(107, 38);
            this.cmbBoxIndexName.Name = "cmbBoxIndexName";
            this.cmbBoxIndexName.Size = new System.Drawing.Size(145, 21);
            this.cmbBoxIndexName.TabIndex = 25;
            this.cmbBoxIndexName.SelectedIndexChanged += new System.EventHandler(this.cmbBoxIndexName_SelectedIndexChanged);
            // 
            // cmbBoxSubjectName
            // 
            this.cmbBoxSubjectName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxSubjectName.FormattingEnabled = true;
            this.cmbBoxSubjectName.Location = new System.Drawing.Point(353, 5);
            this.cmbBoxSubjectName.Name = "cmbBoxSubjectName";
            this.cmbBoxSubjectName.Size = new System.Drawing.Size(145, 21);
            this.cmbBoxSubjectName.TabIndex = 24;
            this.cmbBoxSubjectName.SelectedIndexChanged += new System.EventHandler(this.cmbBoxSubjectName_SelectedIndexChanged);
            // 
            // cmbBoxSubjectCode
            // 
            this.cmbBoxSubjectCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxSubjectCode.FormattingEnabled = true;
            this.cmbBoxSubjectCode.Location = new System.Drawing.Point(107, 5);
            this.cmbBoxSubjectCode.Name = "cmbBoxSubjectCode";
            this.cmbBoxSubjectCode.Size = new System.Drawing.Size(145, 21);
            this.cmbBoxSubjectCode.TabIndex = 23;
            this.cmbBoxSubjectCode.SelectedIndexChanged += new System.EventHandler(this.cmbBoxSubjectCode_SelectedIndexChanged);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(269, 42);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(63, 13);
            this.label11.TabIndex = 22;
            this.label11.Text = "Index Value";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(2, 42);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(64, 13);
            this.label10.TabIndex = 21;
            this.label10.Text = "Index Name";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(269, 9);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(74, 13);
            this.label8.TabIndex = 20;
            this.label8.Text = "Subject Name";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(2, 9);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(71, 13);
            this.label7.TabIndex = 19;
            this.label7.Text = "Subject Code";
            // 
            // pnlSearchByPacket
            // 
            this.pnlSearchByPacket.Controls.Add(this.btnCreateTextPacket);
            this.pnlSearchByPacket.Controls.Add(this.btnCreateBinaryPacket);
            this.pnlSearchByPacket.Controls.Add(this.txtBoxTextPacket);
            this.pnlSearchByPacket.Controls.Add(this.txtBoxBinaryPacket);
            this.pnlSearchByPacket.Controls.Add(this.label6);
            this.pnlSearchByPacket.Controls.Add(this.label5);
            this.pnlSearchByPacket.Enabled = false;
            this.pnlSearchByPacket.Location = new System.Drawing.Point(5, 249);
            this.pnlSearchByPacket.Name = "pnlSearchByPacket";
            this.pnlSearchByPacket.Size = new System.Drawing.Size(539, 66);
            this.pnlSearchByPacket.TabIndex = 22;
            // 
            // btnCreateTextPacket
            // 
            this.btnCreateTextPacket.Location = new System.Drawing.Point(503, 37);
            this.btnCreateTextPacket.Name = "btnCreateTextPacket";
            this.btnCreateTextPacket.Size = new System.Drawing.Size(27, 23);
            this.btnCreateTextPacket.TabIndex = 30;
            this.btnCreateTextPacket.Text = "...";
            this.btnCreateTextPacket.UseVisualStyleBackColor = true;
            // 
            // btnCreateBinaryPacket
            // 
            this.btnCreateBinaryPacket.Location = new System.Drawing.Point(503, 4);
            this.btnCreateBinaryPacket.Name = "btnCreateBinaryPacket";
            this.btnCreateBinaryPacket.Size = new System.Drawing.Size(27, 23);
            this.btnCreateBinaryPacket.TabIndex = 29;
            this.btnCreateBinaryPacket.Text = "...";
            this.btnCreateBinaryPacket.UseVisualStyleBackColor = true;
            // 
            // txtBoxTextPacket
            // 
            this.txtBoxTextPacket.Location = new System.Drawing.Point(107, 38);
            this.txtBoxTextPacket.Name = "txtBoxTextPacket";
            this.txtBoxTextPacket.Size = new System.Drawing.Size(391, 20);
            this.txtBoxTextPacket.TabIndex = 28;
            this.txtBoxTextPacket.TextChanged += new System.EventHandler(this.txtBoxTextPacket_TextChanged);
            // 
            // txtBoxBinaryPacket
            // 
            this.txtBoxBinaryPacket.Location = new System.Drawing.Point(107, 5);
            this.txtBoxBinaryPacket.Name = "txtBoxBinaryPacket";
            this.txtBoxBinaryPacket.Size = new System.Drawing.Size(391, 20);
            this.txtBoxBinaryPacket.TabIndex = 27;
            this.txtBoxBinaryPacket.TextChanged += new System.EventHandler(this.txtBoxBinaryPacket_TextChanged);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(2, 42);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(65, 13);
            this.label6.TabIndex = 7;
            this.label6.Text = "Text Packet";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(2, 9);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(73, 13);
            this.label5.TabIndex = 6;
            this.label5.Text = "Binary Packet";
            // 
            // txtBoxSearchQuery
            // 
            this.txtBoxSearchQuery.Location = new System.Drawing.Point(8, 328);
            this.txtBoxSearchQuery.Multiline = true;
            this.txtBoxSearchQuery.Name = "txtBoxSearchQuery";
            this.txtBoxSearchQuery.Size = new System.Drawing.Size(527, 127);
            this.txtBoxSearchQuery.TabIndex = 23;
            // 
            // btnSearch
            // 
            this.btnSearch.Location = new System.Drawing.Point(237, 479);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(75, 23);
            this.btnSearch.TabIndex = 24;
            this.btnSearch.Text = "Search";
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // 
            // frmSqlLogSearch
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(549, 515);
            this.Controls.Add(this.btnSearch);
            this.Controls.Add(this.txtBoxSearchQuery);
            this.Controls.Add(this.pnlSearchByPacket);
            this.Controls.Add(this.pnlSearchByItem);
            this.Controls.Add(this.rbtnSearchByPacket);
            this.Controls.Add(this.rbtnSearchByItem);
            this.Controls.Add(this.cmbBoxReceiver);
            this.Controls.Add(this.cmbBoxSender);
            this.Controls.Add(this.txtBoxServerName);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "frmSqlLogSearch";
            this.Text = "frmSqlLogSearch";
            this.Load += new System.EventHandler(this.frmSqlLogSearch_Load);
            this.pnlSearchByItem.ResumeLayout(false);
            this.pnlSearchByItem.PerformLayout();
            this.pnlSearchByPacket.ResumeLayout(false);
            this.pnlSearchByPacket.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox txtBoxServerName;
        private System.Windows.Forms.ComboBox cmbBoxSender;
        private System.Windows.Forms.ComboBox cmbBoxReceiver;
        private System.Windows.Forms.RadioButton rbtnSearchByItem;
        private System.Windows.Forms.RadioButton rbtnSearchByPacket;
        private System.Windows.Forms.Panel pnlSearchByItem;
        private System.Windows.Forms.TextBox txtBoxCardJumper;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.TextBox txtBoxIndexValue;
        private System.Windows.Forms.ComboBox cmbBoxIndexName;
        private System.Windows.Forms.ComboBox cmbBoxSubjectName;
        private System.Windows.Forms.ComboBox cmbBoxSubjectCode;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Panel pnlSearchByPacket;
        private System.Windows.Forms.Button btnCreateTextPacket;
        private System.Windows.Forms.Button btnCreateBinaryPacket;
        private System.Windows.Forms.TextBox txtBoxTextPacket;
        private System.Windows.Forms.TextBox txtBoxBinaryPacket;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox txtBoxSearchQuery;
        private System.Windows.Forms.Button btnSearch;
    }
}
