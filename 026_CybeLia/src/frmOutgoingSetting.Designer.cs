namespace CybeLia
{
    partial class frmOutgoingSetting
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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmOutgoingSetting));
            this.label1 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.chBoxAllChannel = new System.Windows.Forms.CheckBox();
            this.txtBoxTimeBetween2Calls = new System.Windows.Forms.TextBox();
            this.btnOK = new System.Windows.Forms.Button();
            this.label8 = new System.Windows.Forms.Label();
            this.txtBoxTimeBeforeOnhook = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.chBoxLoop = new System.Windows.Forms.CheckBox();
            this.chBoxActive = new System.Windows.Forms.CheckBox();
            this.btnCancel = new System.Windows.Forms.Button();
            this.label10 = new System.Windows.Forms.Label();
            this.rbtnOrderByNumber = new System.Windows.Forms.RadioButton();
            this.rbtnOrderByPreNumber = new System.Windows.Forms.RadioButton();
            this.dgvPreNumber = new System.Windows.Forms.DataGridView();
            this.ColPreNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dgvNumber = new System.Windows.Forms.DataGridView();
            this.ColNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btnDeleteRowFromDgvPreNumber = new System.Windows.Forms.Button();
            this.btnAddRowInDgvPreNumber = new System.Windows.Forms.Button();
            this.btnDeletRowFromDgvNumber = new System.Windows.Forms.Button();
            this.btnAddRowInDgvNumber = new System.Windows.Forms.Button();
            this.dgvScheduling = new System.Windows.Forms.DataGridView();
            this.colStart = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colStop = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btnDeleteRowFromDgvScheduling = new System.Windows.Forms.Button();
            this.btnAddRowInDgvScheduling = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPreNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvScheduling)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(283, 19);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(53, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "زمان بندی";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(43, 19);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(124, 13);
            this.label3.TabIndex = 2;
            this.label3.Text = "فاصله زمانی بین دو تماس";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(77, 184);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(90, 13);
            this.label4.TabIndex = 3;
            this.label4.Text = "شماره های تماس";
            // 
            // chBoxAllChannel
            // 
            this.chBoxAllChannel.AutoSize = true;
            this.chBoxAllChannel.Location = new System.Drawing.Point(209, 456);
            this.chBoxAllChannel.Name = "chBoxAllChannel";
            this.chBoxAllChannel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chBoxAllChannel.Size = new System.Drawing.Size(128, 17);
            this.chBoxAllChannel.TabIndex = 4;
            this.chBoxAllChannel.Text = "اعمال برای کلیه کانالها";
            this.chBoxAllChannel.UseVisualStyleBackColor = true;
            // 
            // txtBoxTimeBetween2Calls
            // 
            this.txtBoxTimeBetween2Calls.Location = new System.Drawing.Point(90, 44);
            this.txtBoxTimeBetween2Calls.Name = "txtBoxTimeBetween2Calls";
            this.txtBoxTimeBetween2Calls.Size = new System.Drawing.Size(77, 21);
            this.txtBoxTimeBetween2Calls.TabIndex = 11;
            // 
            // btnOK
            // 
            this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnOK.Location = new System.Drawing.Point(184, 489);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.TabIndex = 15;
            this.btnOK.Text = "تایید";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(51, 142);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(26, 13);
            this.label8.TabIndex = 19;
            this.label8.Text = "ثانیه";
            // 
            // txtBoxTimeBeforeOnhook
            // 
            this.txtBoxTimeBeforeOnhook.Location = new System.Drawing.Point(90, 138);
            this.txtBoxTimeBeforeOnhook.Name = "txtBoxTimeBeforeOnhook";
            this.txtBoxTimeBeforeOnhook.Size = new System.Drawing.Size(77, 21);
            this.txtBoxTimeBeforeOnhook.TabIndex = 18;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(35, 111);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(132, 13);
            this.label9.TabIndex = 17;
            this.label9.Text = "مدت زمان قبل از قطع تماس";
            // 
            // chBoxLoop
            // 
            this.chBoxLoop.AutoSize = true;
            this.chBoxLoop.Location = new System.Drawing.Point(168, 419);
            this.chBoxLoop.Name = "chBoxLoop";
            this.chBoxLoop.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chBoxLoop.Size = new System.Drawing.Size(169, 17);
            this.chBoxLoop.TabIndex = 20;
            this.chBoxLoop.Text = "شروع مجدد پس از آخرین تماس";
            this.chBoxLoop.UseVisualStyleBackColor = true;
            // 
            // chBoxActive
            // 
            this.chBoxActive.AutoSize = true;
            this.chBoxActive.Location = new System.Drawing.Point(290, 396);
            this.chBoxActive.Name = "chBoxActive";
            this.chBoxActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chBoxActive.Size = new System.Drawing.Size(47, 17);
            this.chBoxActive.TabIndex = 21;
            this.chBoxActive.Text = "فعال";
            this.chBoxActive.UseVisualStyleBackColor = true;
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(103, 489);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 22;
            this.btnCancel.Text = "لغو";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(223, 184);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(114, 13);
            this.label10.TabIndex = 23;
            this.label10.Text = "پیش شماره های تماس";
            // 
            // rbtnOrderByNumber
            // 
            this.rbtnOrderByNumber.AutoSize = true;
            this.rbtnOrderByNumber.Checked = true;
            this.rbtnOrderByNumber.Location = new System.Drawing.Point(167, 353);
            this.rbtnOrderByNumber.Name = "rbtnOrderByNumber";
            this.rbtnOrderByNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.rbtnOrderByNumber.Size = new System.Drawing.Size(170, 17);
            this.rbtnOrderByNumber.TabIndex = 27;
            this.rbtnOrderByNumber.TabStop = true;
            this.rbtnOrderByNumber.Text = "ترتیب تماس بر اساس شماره ها";
            this.rbtnOrderByNumber.UseVisualStyleBackColor = true;
            // 
            // rbtnOrderByPreNumber
            // 
            this.rbtnOrderByPreNumber.AutoSize = true;
            this.rbtnOrderByPreNumber.Location = new System.Drawing.Point(143, 330);
            this.rbtnOrderByPreNumber.Name = "rbtnOrderByPreNumber";
            this.rbtnOrderByPreNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.rbtnOrderByPreNumber.Size = new System.Drawing.Size(194, 17);
            this.rbtnOrderByPreNumber.TabIndex = 28;
            this.rbtnOrderByPreNumber.Text = "ترتیب تماس بر اساس پیش شماره ها";
            this.rbtnOrderByPreNumber.UseVisualStyleBackColor = true;
            // 
            // dgvPreNumber
            // 
            this.dgvPreNumber.AllowUserToAddRows = false;
            this.dgvPreNumber.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPreNumber.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColPreNumber});
            this.dgvPreNumber.Location = new System.Drawing.Point(195, 202);
            this.dgvPreNumber.Name = "dgvPreNumber";
            this.dgvPreNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.dgvPreNumber.RowHeadersVisible = false;
            this.dgvPreNumber.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvPreNumber.Size = new System.Drawing.Size(142, 122);
            this.dgvPreNumber.TabIndex = 29;
            // 
            // ColPreNumber
            // 
            this.ColPreNumber.HeaderText = "پیش شماره";
            this.ColPreNumber.Name = "ColPreNumber";
            // 
            // dgvNumber
            // 
            this.dgvNumber.AllowUserToAddRows = false;
            this.dgvNumber.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvNumber.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ColNumber});
            this.dgvNumber.Location = new System.Drawing.Point(25, 202);
            this.dgvNumber.Name = "dgvNumber";
            this.dgvNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.dgvNumber.RowHeadersVisible = false;
            this.dgvNumber.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvNumber.Size = new System.Drawing.Size(142, 122);
            this.dgvNumber.TabIndex = 30;
            // 
            // ColNumber
            // 
            this.ColNumber.HeaderText = "شماره";
            this.ColNumber.Name = "ColNumber";
            // 
            // btnDeleteRowFromDgvPreNumber
            // 
            this.btnDeleteRowFromDgvPreNumber.Image = ((System.Drawing.Image)(resources.GetObject("btnDeleteRowFromDgvPreNumber.Image")));
            this.btnDeleteRowFromDgvPreNumber.Location = new System.Drawing.Point(337, 225);
            this.btnDeleteRowFromDgvPreNumber.Name = "btnDeleteRowFromDgvPreNumber";
            this.btnDeleteRowFromDgvPreNumber.Size = new System.Drawing.Size(22, 23);
            this.btnDeleteRowFromDgvPreNumber.TabIndex = 34;
            this.btnDeleteRowFromDgvPreNumber.UseVisualStyleBackColor = true;
            this.btnDeleteRowFromDgvPreNumber.Click += new System.EventHandler(this.btnDeleteRowFromDgvPreNumber_Click);
            // 
            // btnAddRowInDgvPreNumber
            // 
            this.btnAddRowInDgvPreNumber.Image = ((System.Drawing.Image)(resources.GetObject("btnAddRowInDgvPreNumber.Image")));
            this.btnAddRowInDgvPreNumber.Location = new System.Drawing.Point(337, 202);
            this.btnAddRowInDgvPreNumber.Name = "btnAddRowInDgvPreNumber";
            this.btnAddRowInDgvPreNumber.Size = new System.Drawing.Size(22, 23);
            this.btnAddRowInDgvPreNumber.TabIndex = 33;
            this.btnAddRowInDgvPreNumber.UseVisualStyleBackColor = true;
            this.btnAddRowInDgvPreNumber.Click += new System.EventHandler(this.btnAddRowInDgvPreNumber_Click);
            // 
            // btnDeletRowFromDgvNumber
            // 
            this.btnDeletRowFromDgvNumber.Image = ((System.Drawing.Image)(resources.GetObject("btnDeletRowFromDgvNumber.Image")));
            this.btnDeletRowFromDgvNumber.Location = new System.Drawing.Point(167, 225);
            this.btnDeletRowFromDgvNumber.Name = "btnDeletRowFromDgvNumber";
            this.btnDeletRowFromDgvNumber.Size = new System.Drawing.Size(22, 23);
            this.btnDeletRowFromDgvNumber.TabIndex = 32;
            this.btnDeletRowFromDgvNumber.UseVisualStyleBackColor = true;
            this.btnDeletRowFromDgvNumber.Click += new System.EventHandler(this.btnDeletRowFromDgvNumber_Click);
            // 
            // btnAddRowInDgvNumber
            // 
            this.btnAddRowInDgvNumber.Image = ((System.Drawing.Image)(resources.GetObject("btnAddRowInDgvNumber.Image")));
            this.btnAddRowInDgvNumber.Location = new System.Drawing.Point(167, 202);
            this.btnAddRowInDgvNumber.Name = "btnAddRowInDgvNumber";
            this.btnAddRowInDgvNumber.Size = new System.Drawing.Size(22, 23);
            this.btnAddRowInDgvNumber.TabIndex = 31;
            this.btnAddRowInDgvNumber.UseVisualStyleBackColor = true;
            this.btnAddRowInDgvNumber.Click += new System.EventHandler(this.btnAddRowInDgvNumber_Click);
            // 
            // dgvScheduling
            // 
            this.dgvScheduling.AllowUserToAddRows = false;
            this.dgvScheduling.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvScheduling.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colStart,
            this.colStop});
            this.dgvScheduling.Location = new System.Drawing.Point(195, 37);
            this.dgvScheduling.Name = "dgvScheduling";
            this.dgvScheduling.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.dgvScheduling.RowHeadersVisible = false;
            this.dgvScheduling.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvScheduling.Size = new System.Drawing.Size(142, 122);
            this.dgvScheduling.TabIndex = 35;
            // 
            // colStart
            // 
            this.colStart.HeaderText = "شروع";
            this.colStart.Name = "colStart";
            this.colStart.Width = 50;
            // 
            // colStop
            // 
            this.colStop.HeaderText = "پایان";
            this.colStop.Name = "colStop";
            this.colStop.Width = 50;
            // 
            // btnDeleteRowFromDgvScheduling
            // 
            this.btnDeleteRowFromDgvScheduling.Image = ((System.Drawing.Image)(resources.GetObject("btnDeleteRowFromDgvScheduling.Image")));
            this.btnDeleteRowFromDgvScheduling.Location = new System.Drawing.Point(337, 60);
            this.btnDeleteRowFromDgvScheduling.Name = "btnDeleteRowFromDgvScheduling";
            this.btnDeleteRowFromDgvScheduling.Size = new System.Drawing.Size(22, 23);
            this.btnDeleteRowFromDgvScheduling.TabIndex = 37;
            this.btnDeleteRowFromDgvScheduling.UseVisualStyleBackColor = true;
            this.btnDeleteRowFromDgvScheduling.Click += new System.EventHandler(this.btnDeleteRowFromDgvScheduling_Click);
            // 
            // btnAddRowInDgvScheduling
            // 
            this.btnAddRowInDgvScheduling.Image = ((System.Drawing.Image)(resources.GetObject("btnAddRowInDgvScheduling.Image")));
            this.btnAddRowInDgvScheduling.Location = new System.Drawing.Point(337, 37);
            this.btnAddRowInDgvScheduling.Name = "btnAddRowInDgvScheduling";
            this.btnAddRowInDgvScheduling.Size = new System.Drawing.Size(22, 23);
            this.btnAddRowInDgvScheduling.TabIndex = 36;
            this.btnAddRowInDgvScheduling.UseVisualStyleBackColor = true;
            this.btnAddRowInDgvScheduling.Click += new System.EventHandler(this.btnAddRowInDgvScheduling_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(51, 48);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(26, 13);
            this.label2.TabIndex = 38;
            this.label2.Text = "ثانیه";
            // 
            // frmOutgoingSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Gainsboro;
            this.ClientSize = new System.Drawing.Size(370, 554);
            this.ControlBox = false;
            this.Controls.Add(this.label2);
            this.Controls.Add(this.btnDeleteRowFromDgvScheduling);
            this.Controls.Add(this.btnAddRowInDgvScheduling);
            this.Controls.Add(this.dgvScheduling);
            this.Controls.Add(this.btnDeleteRowFromDgvPreNumber);
            this.Controls.Add(this.btnAddRowInDgvPreNumber);
            this.Controls.Add(this.btnDeletRowFromDgvNumber);
            this.Controls.Add(this.btnAddRowInDgvNumber);
            this.Controls.Add(this.dgvNumber);
            this.Controls.Add(this.dgvPreNumber);
            this.Controls.Add(this.rbtnOrderByPreNumber);
            this.Controls.Add(this.rbtnOrderByNumber);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.chBoxActive);
            this.Controls.Add(this.chBoxLoop);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.txtBoxTimeBeforeOnhook);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.txtBoxTimeBetween2Calls);
            this.Controls.Add(this.chBoxAllChannel);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label1);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Name = "frmOutgoingSetting";
            this.Text = "frmOutgoingSetting";
            ((System.ComponentModel.ISupportInitialize)(this.dgvPreNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvScheduling)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.CheckBox chBoxAllChannel;
        private System.Windows.Forms.TextBox txtBoxTimeBetween2Calls;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox txtBoxTimeBeforeOnhook;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.CheckBox chBoxLoop;
        private System.Windows.Forms.CheckBox chBoxActive;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.RadioButton rbtnOrderByNumber;
        private System.Windows.Forms.RadioButton rbtnOrderByPreNumber;
        private System.Windows.Forms.DataGridView dgvPreNumber;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColPreNumber;
        private System.Windows.Forms.DataGridView dgvNumber;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColNumber;
        private System.Windows.Forms.Button btnAddRowInDgvNumber;
        private System.Windows.Forms.Button btnDeletRowFromDgvNumber;
        private System.Windows.Forms.Button btnAddRowInDgvPreNumber;
        private System.Windows.Forms.Button btnDeleteRowFromDgvPreNumber;
        private System.Windows.Forms.DataGridView dgvScheduling;
        private System.Windows.Forms.DataGridViewTextBoxColumn colStart;
        private System.Windows.Forms.DataGridViewTextBoxColumn colStop;
        private System.Windows.Forms.Button btnDeleteRowFromDgvScheduling;
        private System.Windows.Forms.Button btnAddRowInDgvScheduling;
        private System.Windows.Forms.Label label2;
    }
}
