namespace TFUITools
{
    partial class frmWaitAndReport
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmWaitAndReport));
            this.btnOK = new System.Windows.Forms.Button();
            this.listViewDisplay = new System.Windows.Forms.ListView();
            this.colHeaderNum = new System.Windows.Forms.ColumnHeader();
            this.colDateTime = new System.Windows.Forms.ColumnHeader();
            this.colHeaderText = new System.Windows.Forms.ColumnHeader();
            this.colHeaderImage = new System.Windows.Forms.ColumnHeader();
            this.imageList1 = new System.Windows.Forms.ImageList();
            this.lblPleaseWait = new System.Windows.Forms.Label();
            this.Panel15 = new System.Windows.Forms.Panel();
            this.Panel14 = new System.Windows.Forms.Panel();
            this.Panel13 = new System.Windows.Forms.Panel();
            this.Panel12 = new System.Windows.Forms.Panel();
            this.Panel11 = new System.Windows.Forms.Panel();
            this.Panel10 = new System.Windows.Forms.Panel();
            this.Panel9 = new System.Windows.Forms.Panel();
            this.Panel8 = new System.Windows.Forms.Panel();
            this.Panel7 = new System.Windows.Forms.Panel();
            this.Panel6 = new System.Windows.Forms.Panel();
            this.Panel5 = new System.Windows.Forms.Panel();
            this.Panel4 = new System.Windows.Forms.Panel();
            this.Panel3 = new System.Windows.Forms.Panel();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.Panel1 = new System.Windows.Forms.Panel();
            this.timerWait = new System.Windows.Forms.Timer();
            this.timerTime = new System.Windows.Forms.Timer();
            this.lblTime = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // btnOK
            // 
            this.btnOK.Location = new System.Drawing.Point(153, 235);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.TabIndex = 56;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // listViewDisplay
            // 
            this.listViewDisplay.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colHeaderNum,
            this.colDateTime,
            this.colHeaderText,
            this.colHeaderImage});
            this.listViewDisplay.FullRowSelect = true;
            this.listViewDisplay.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.listViewDisplay.Location = new System.Drawing.Point(18, 59);
            this.listViewDisplay.MultiSelect = false;
            this.listViewDisplay.Name = "listViewDisplay";
            this.listViewDisplay.Size = new System.Drawing.Size(354, 167);
            this.listViewDisplay.SmallImageList = this.imageList1;
            this.listViewDisplay.TabIndex = 55;
            this.listViewDisplay.UseCompatibleStateImageBehavior = false;
            this.listViewDisplay.View = System.Windows.Forms.View.Details;
            // 
            // colHeaderNum
            // 
            this.colHeaderNum.Width = 100;
            // 
            // colDateTime
            // 
            this.colDateTime.DisplayIndex = 3;
            this.colDateTime.Width = 100;
            // 
            // colHeaderText
            // 
            this.colHeaderText.DisplayIndex = 1;
            this.colHeaderText.Width = 500;
            // 
            // colHeaderImage
            // 
            this.colHeaderImage.DisplayIndex = 2;
            this.colHeaderImage.Width = 100;
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "admiration.bmp");
            this.imageList1.Images.SetKeyName(1, "Cancle.bmp");
            this.imageList1.Images.SetKeyName(2, "Ok-Blue.bmp");
            this.imageList1.Images.SetKeyName(3, "Ok-Green.bmp");
            // 
            // lblPleaseWait
            // 
            this.lblPleaseWait.AutoSize = true;
            this.lblPleaseWait.ForeColor = System.Drawing.Color.Green;
            this.lblPleaseWait.Location = new System.Drawing.Point(155, 10);
            this.lblPleaseWait.Name = "lblPleaseWait";
            this.lblPleaseWait.Size = new System.Drawing.Size(76, 13);
            this.lblPleaseWait.TabIndex = 54;
            this.lblPleaseWait.Text = "Please Wait ...";
            // 
            // Panel15
            // 
            this.Panel15.BackColor = System.Drawing.Color.Lavender;
            this.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel15.Location = new System.Drawing.Point(354, 35);
            this.Panel15.Name = "Panel15";
            this.Panel15.Size = new System.Drawing.Size(18, 18);
            this.Panel15.TabIndex = 40;
            // 
            // Panel14
            // 
            this.Panel14.BackColor = System.Drawing.Color.Lavender;
            this.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel14.Location = new System.Drawing.Point(330, 35);
            this.Panel14.Name = "Panel14";
            this.Panel14.Size = new System.Drawing.Size(18, 18);
            this.Panel14.TabIndex = 41;
            // 
            // Panel13
            // 
            this.Panel13.BackColor = System.Drawing.Color.Lavender;
            this.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel13.Location = new System.Drawing.Point(306, 35);
            this.Panel13.Name = "Panel13";
            this.Panel13.Size = new System.Drawing.Size(18, 18);
            this.Panel13.TabIndex = 42;
            // 
            // Panel12
            // 
            this.Panel12.BackColor = System.Drawing.Color.Lavender;
            this.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel12.Location = new System.Drawing.Point(282, 35);
            this.Panel12.Name = "Panel12";
            this.Panel12.Size = new System.Drawing.Size(18, 18);
            this.Panel12.TabIndex = 43;
            // 
            // Panel11
            // 
            this.Panel11.BackColor = System.Drawing.Color.Lavender;
            this.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel11.Location = new System.Drawing.Point(258, 35);
            this.Panel11.Name = "Panel11";
            this.Panel11.Size = new System.Drawing.Size(18, 18);
            this.Panel11.TabIndex = 44;
            // 
            // Panel10
            // 
            this.Panel10.BackColor = System.Drawing.Color.Lavender;
            this.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel10.Location = new System.Drawing.Point(234, 35);
            this.Panel10.Name = "Panel10";
            this.Panel10.Size = new System.Drawing.Size(18, 18);
            this.Panel10.TabIndex = 45;
            // 
            // Panel9
            // 
            this.Panel9.BackColor = System.Drawing.Color.Lavender;
            this.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel9.Location = new System.Drawing.Point(210, 35);
            this.Panel9.Name = "Panel9";
            this.Panel9.Size = new System.Drawing.Size(18, 18);
            this.Panel9.TabIndex = 46;
            // 
            // Panel8
            // 
            this.Panel8.BackColor = System.Drawing.Color.Lavender;
            this.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel8.Location = new System.Drawing.Point(186, 35);
            this.Panel8.Name = "Panel8";
            this.Panel8.Size = new System.Drawing.Size(18, 18);
            this.Panel8.TabIndex = 47;
            // 
            // Panel7
            // 
            this.Panel7.BackColor = System.Drawing.Color.Lavender;
            this.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel7.Location = new System.Drawing.Point(162, 35);
            this.Panel7.Name = "Panel7";
            this.Panel7.Size = new System.Drawing.Size(18, 18);
            this.Panel7.TabIndex = 48;
            // 
            // Panel6
            // 
            this.Panel6.BackColor = System.Drawing.Color.Lavender;
            this.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel6.Location = new System.Drawing.Point(138, 35);
            this.Panel6.Name = "Panel6";
            this.Panel6.Size = new System.Drawing.Size(18, 18);
            this.Panel6.TabIndex = 49;
            // 
            // Panel5
            // 
            this.Panel5.BackColor = System.Drawing.Color.Lavender;
            this.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel5.Location = new System.Drawing.Point(114, 35);
            this.Panel5.Name = "Panel5";
            this.Panel5.Size = new System.Drawing.Size(18, 18);
            this.Panel5.TabIndex = 50;
            // 
            // Panel4
            // 
            this.Panel4.BackColor = System.Drawing.Color.Lavender;
            this.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel4.Location = new System.Drawing.Point(90, 35);
            this.Panel4.Name = "Panel4";
            this.Panel4.Size = new System.Drawing.Size(18, 18);
            this.Panel4.TabIndex = 51;
            // 
            // Panel3
            // 
            this.Panel3.BackColor = System.Drawing.Color.Lavender;
            this.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel3.Location = new System.Drawing.Point(66, 35);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(18, 18);
            this.Panel3.TabIndex = 52;
            // 
            // Panel2
            // 
            this.Panel2.BackColor = System.Drawing.Color.Lavender;
            this.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel2.Location = new System.Drawing.Point(42, 35);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(18, 18);
            this.Panel2.TabIndex = 53;
            // 
            // Panel1
            // 
            this.Panel1.BackColor = System.Drawing.Color.RoyalBlue;
            this.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel1.Location = new System.Drawing.Point(18, 35);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(18, 18);
            this.Panel1.TabIndex = 39;
            // 
            // timerWait
            // 
            this.timerWait.Interval = 400;
            this.timerWait.Tick += new System.EventHandler(this.timerWait_Tick);
            // 
            // timerTime
            // 
            this.timerTime.Interval = 1000;
            this.timerTime.Tick += new System.EventHandler(this.timerTime_Tick);
            // 
            // lblTime
            // 
            this.lblTime.AutoSize = true;
            this.lblTime.ForeColor = System.Drawing.Color.RoyalBlue;
            this.lblTime.Location = new System.Drawing.Point(15, 240);
            this.lblTime.Name = "lblTime";
            this.lblTime.Size = new System.Drawing.Size(49, 13);
            this.lblTime.TabIndex = 57;
            this.lblTime.Text = "00:00:00";
            // 
            // frmWaitAndReport
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ClientSize = new System.Drawing.Size(391, 269);
            this.ControlBox = false;
            this.Controls.Add(this.lblTime);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.listViewDisplay);
            this.Controls.Add(this.lblPleaseWait);
            this.Controls.Add(this.Panel15);
            this.Controls.Add(this.Panel14);
            this.Controls.Add(this.Panel13);
            this.Controls.Add(this.Panel12);
            this.Controls.Add(this.Panel11);
            this.Controls.Add(this.Panel10);
            this.Controls.Add(this.Panel9);
            this.Controls.Add(this.Panel8);
            this.Controls.Add(this.Panel7);
            this.Controls.Add(this.Panel6);
            this.Controls.Add(this.Panel5);
            this.Controls.Add(this.Panel4);
            this.Controls.Add(this.Panel3);
            this.Controls.Add(this.Panel2);
            this.Controls.Add(this.Panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "frmWaitAndReport";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Reporting...";
            this.TopMost = true;
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.ListView listViewDisplay;
        private System.Windows.Forms.ColumnHeader colHeaderNum;
        private System.Windows.Forms.ColumnHeader colDateTime;
        private System.Windows.Forms.ColumnHeader colHeaderText;
        private System.Windows.Forms.ColumnHeader colHeaderImage;
        internal System.Windows.Forms.Label lblPleaseWait;
        internal System.Windows.Forms.Panel Panel15;
        internal System.Windows.Forms.Panel Panel14;
        internal System.Windows.Forms.Panel Panel13;
        internal System.Windows.Forms.Panel Panel12;
        internal System.Windows.Forms.Panel Panel11;
        internal System.Windows.Forms.Panel Panel10;
        internal System.Windows.Forms.Panel Panel9;
        internal System.Windows.Forms.Panel Panel8;
        internal System.Windows.Forms.Panel Panel7;
        internal System.Windows.Forms.Panel Panel6;
        internal System.Windows.Forms.Panel Panel5;
        internal System.Windows.Forms.Panel Panel4;
        internal System.Windows.Forms.Panel Panel3;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.Panel Panel1;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.Timer timerWait;
        private System.Windows.Forms.Timer timerTime;
        private System.Windows.Forms.Label lblTime;
    }
}
