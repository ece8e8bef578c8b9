namespace RalmeTro
{
    partial class ucSerialPort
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucSerialPort));
            this.chBoxRts = new System.Windows.Forms.CheckBox();
            this.chBoxDtr = new System.Windows.Forms.CheckBox();
            this.Label7 = new System.Windows.Forms.Label();
            this.cmbBoxStopBit = new System.Windows.Forms.ComboBox();
            this.Label6 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.cmbBoxParity = new System.Windows.Forms.ComboBox();
            this.cmbBoxBoudRate = new System.Windows.Forms.ComboBox();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.cmbBoxHandShake = new System.Windows.Forms.ComboBox();
            this.cmbBoxDataBit = new System.Windows.Forms.ComboBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.cmbBoxPortList = new System.Windows.Forms.ComboBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.txtBoxPortName = new System.Windows.Forms.TextBox();
            this.chBoxIsActive = new System.Windows.Forms.CheckBox();
            this.label1 = new System.Windows.Forms.Label();
            this.btnRefreshComList = new System.Windows.Forms.Button();
            this.label8 = new System.Windows.Forms.Label();
            this.txtBoxComputer = new System.Windows.Forms.TextBox();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // chBoxRts
            // 
            this.chBoxRts.AutoSize = true;
            this.chBoxRts.Checked = true;
            this.chBoxRts.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chBoxRts.Location = new System.Drawing.Point(6, 158);
            this.chBoxRts.Name = "chBoxRts";
            this.chBoxRts.Size = new System.Drawing.Size(42, 17);
            this.chBoxRts.TabIndex = 39;
            this.chBoxRts.Text = "Rts";
            this.chBoxRts.UseVisualStyleBackColor = true;
            // 
            // chBoxDtr
            // 
            this.chBoxDtr.AutoSize = true;
            this.chBoxDtr.Checked = true;
            this.chBoxDtr.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chBoxDtr.Location = new System.Drawing.Point(6, 135);
            this.chBoxDtr.Name = "chBoxDtr";
            this.chBoxDtr.Size = new System.Drawing.Size(40, 17);
            this.chBoxDtr.TabIndex = 38;
            this.chBoxDtr.Text = "Dtr";
            this.chBoxDtr.UseVisualStyleBackColor = true;
            // 
            // Label7
            // 
            this.Label7.AutoSize = true;
            this.Label7.Location = new System.Drawing.Point(3, 5);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(57, 13);
            this.Label7.TabIndex = 26;
            this.Label7.Text = "Port Name";
            // 
            // cmbBoxStopBit
            // 
            this.cmbBoxStopBit.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbBoxStopBit.FormattingEnabled = true;
            this.cmbBoxStopBit.Items.AddRange(new object[] {
            "None",
            "1",
            "1.5",
            "2"});
            this.cmbBoxStopBit.Location = new System.Drawing.Point(70, 107);
            this.cmbBoxStopBit.Name = "cmbBoxStopBit";
            this.cmbBoxStopBit.Size = new System.Drawing.Size(122, 21);
            this.cmbBoxStopBit.TabIndex = 37;
            // 
            // Label6
            // 
            this.Label6.AutoSize = true;
            this.Label6.Location = new System.Drawing.Point(3, 110);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(41, 13);
            this.Label6.TabIndex = 36;
            this.Label6.Text = "StopBit";
            // 
            // Label2
            // 
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(3, 26);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(58, 13);
            this.Label2.TabIndex = 28;
            this.Label2.Text = "Boud Rate";
            // 
            // cmbBoxParity
            // 
            this.cmbBoxParity.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbBoxParity.FormattingEnabled = true;
            this.cmbBoxParity.Items.AddRange(new object[] {
            "Even",
            "Mark",
            "None",
            "Odd",
            "Space"});
            this.cmbBoxParity.Location = new System.Drawing.Point(70, 86);
            this.cmbBoxParity.Name = "cmbBoxParity";
            this.cmbBoxParity.Size = new System.Drawing.Size(122, 21);
            this.cmbBoxParity.TabIndex = 35;
            // 
            // cmbBoxBoudRate
            // 
            this.cmbBoxBoudRate.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbBoxBoudRate.FormattingEnabled = true;
            this.cmbBoxBoudRate.Items.AddRange(new object[] {
            "110",
            "300",
            "1200",
            "2400",
            "4800",
            "9600",
            "19200",
            "38400",
            "57600",
            "115200",
            "230400",
            "460800",
            "921600"});
            this.cmbBoxBoudRate.Location = new System.Drawing.Point(70, 23);
            this.cmbBoxBoudRate.Name = "cmbBoxBoudRate";
            this.cmbBoxBoudRate.Size = new System.Drawing.Size(122, 21);
            this.cmbBoxBoudRate.TabIndex = 29;
            // 
            // Label5
            // 
            this.Label5.AutoSize = true;
            this.Label5.Location = new System.Drawing.Point(3, 89);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(33, 13);
            this.Label5.TabIndex = 34;
            this.Label5.Text = "Parity";
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(3, 47);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(42, 13);
            this.Label3.TabIndex = 30;
            this.Label3.Text = "DataBit";
            // 
            // cmbBoxHandShake
            // 
            this.cmbBoxHandShake.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbBoxHandShake.FormattingEnabled = true;
            this.cmbBoxHandShake.Items.AddRange(new object[] {
            "None",
            "RequestToSend",
            "RequestToSendXOnXOff",
            "XOnXOff"});
            this.cmbBoxHandShake.Location = new System.Drawing.Point(70, 65);
            this.cmbBoxHandShake.Name = "cmbBoxHandShake";
            this.cmbBoxHandShake.Size = new System.Drawing.Size(122, 21);
            this.cmbBoxHandShake.TabIndex = 33;
            // 
            // cmbBoxDataBit
            // 
            this.cmbBoxDataBit.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbBoxDataBit.FormattingEnabled = true;
            this.cmbBoxDataBit.Items.AddRange(new object[] {
            "5",
            "6",
            "7",
            "8"});
            this.cmbBoxDataBit.Location = new System.Drawing.Point(70, 44);
            this.cmbBoxDataBit.Name = "cmbBoxDataBit";
            this.cmbBoxDataBit.Size = new System.Drawing.Size(122, 21);
            this.cmbBoxDataBit.TabIndex = 31;
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(3, 68);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(64, 13);
            this.Label4.TabIndex = 32;
            this.Label4.Text = "HandShake";
            // 
            // cmbBoxPortList
            // 
            this.cmbBoxPortList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbBoxPortList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBoxPortList.FormattingEnabled = true;
            this.cmbBoxPortList.Location = new System.Drawing.Point(98, 37);
            this.cmbBoxPortList.Name = "cmbBoxPortList";
            this.cmbBoxPortList.Size = new System.Drawing.Size(67, 21);
            this.cmbBoxPortList.TabIndex = 27;
            this.cmbBoxPortList.SelectedIndexChanged += new System.EventHandler(this.cmbBoxPortList_SelectedIndexChanged);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.txtBoxPortName);
            this.panel1.Controls.Add(this.Label7);
            this.panel1.Controls.Add(this.Label4);
            this.panel1.Controls.Add(this.chBoxRts);
            this.panel1.Controls.Add(this.cmbBoxDataBit);
            this.panel1.Controls.Add(this.chBoxDtr);
            this.panel1.Controls.Add(this.cmbBoxHandShake);
            this.panel1.Controls.Add(this.Label3);
            this.panel1.Controls.Add(this.cmbBoxStopBit);
            this.panel1.Controls.Add(this.Label5);
            this.panel1.Controls.Add(this.cmbBoxBoudRate);
            this.panel1.Controls.Add(this.Label6);
            this.panel1.Controls.Add(this.cmbBoxParity);
            this.panel1.Controls.Add(this.Label2);
            this.panel1.Location = new System.Drawing.Point(3, 83);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(196, 183);
            this.panel1.TabIndex = 41;
            // 
            // txtBoxPortName
            // 
            this.txtBoxPortName.Location = new System.Drawing.Point(70, 3);
            this.txtBoxPortName.Name = "txtBoxPortName";
            this.txtBoxPortName.Size = new System.Drawing.Size(122, 20);
            this.txtBoxPortName.TabIndex = 40;
            // 
            // chBoxIsActive
            // 
            this.chBoxIsActive.AutoSize = true;
            this.chBoxIsActive.Location = new System.Drawing.Point(3, 62);
            this.chBoxIsActive.Name = "chBoxIsActive";
            this.chBoxIsActive.Size = new System.Drawing.Size(67, 17);
            this.chBoxIsActive.TabIndex = 42;
            this.chBoxIsActive.Text = "Is Active";
            this.chBoxIsActive.UseVisualStyleBackColor = true;
            this.chBoxIsActive.CheckedChanged += new System.EventHandler(this.chBoxIsActive_CheckedChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(3, 41);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(90, 13);
            this.label1.TabIndex = 43;
            this.label1.Text = "Port List in Server";
            // 
            // btnRefreshComList
            // 
            this.btnRefreshComList.Image = ((System.Drawing.Image)(resources.GetObject("btnRefreshComList.Image")));
            this.btnRefreshComList.Location = new System.Drawing.Point(167, 36);
            this.btnRefreshComList.Name = "btnRefreshComList";
            this.btnRefreshComList.Size = new System.Drawing.Size(28, 23);
            this.btnRefreshComList.TabIndex = 44;
            this.btnRefreshComList.UseVisualStyleBackColor = true;
            this.btnRefreshComList.Click += new System.EventHandler(this.btnRefreshComList_Click);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(3, 13);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(52, 13);
            this.label8.TabIndex = 45;
            this.label8.Text = "Computer";
            // 
            // txtBoxComputer
            // 
            this.txtBoxComputer.Location = new System.Drawing.Point(73, 10);
            this.txtBoxComputer.Name = "txtBoxComputer";
            this.txtBoxComputer.Size = new System.Drawing.Size(122, 20);
            this.txtBoxComputer.TabIndex = 41;
            // 
            // ucSerialPort
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.txtBoxComputer);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.btnRefreshComList);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.chBoxIsActive);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.cmbBoxPortList);
            this.Name = "ucSerialPort";
            this.Size = new System.Drawing.Size(205, 270);
            this.Load += new System.EventHandler(this.ucSerialPort_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.CheckBox chBoxRts;
        private System.Windows.Forms.CheckBox chBoxDtr;
        internal System.Windows.Forms.Label Label7;
        internal System.Windows.Forms.ComboBox cmbBoxStopBit;
        internal System.Windows.Forms.Label Label6;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.ComboBox cmbBoxParity;
        internal System.Windows.Forms.ComboBox cmbBoxBoudRate;
        internal System.Windows.Forms.Label Label5;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.ComboBox cmbBoxHandShake;
        internal System.Windows.Forms.ComboBox cmbBoxDataBit;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.ComboBox cmbBoxPortList;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.CheckBox chBoxIsActive;
        private System.Windows.Forms.TextBox txtBoxPortName;
        private System.Windows.Forms.Label label1;
        internal System.Windows.Forms.Button btnRefreshComList;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox txtBoxComputer;
    }
}
