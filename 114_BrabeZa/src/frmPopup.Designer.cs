namespace BrabeZa
{
    partial class frmPopup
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPopup));
            this.pnlMain = new System.Windows.Forms.Panel();
            this.lblChannelName2 = new System.Windows.Forms.Label();
            this.pnlMisscall = new System.Windows.Forms.Panel();
            this.picBoxUser = new System.Windows.Forms.PictureBox();
            this.picBoxMiss = new System.Windows.Forms.PictureBox();
            this.picBoxVoice = new System.Windows.Forms.PictureBox();
            this.btnInformation = new System.Windows.Forms.Button();
            this.btnNewCompanyPerson = new System.Windows.Forms.Button();
            this.btnEditCompanyPerson = new System.Windows.Forms.Button();
            this.lblNumber3 = new System.Windows.Forms.Label();
            this.lblNumber2 = new System.Windows.Forms.Label();
            this.btnClose = new System.Windows.Forms.Button();
            this.lblDuration = new System.Windows.Forms.Label();
            this.lblPhoneBook = new System.Windows.Forms.Label();
            this.lblChannelName1 = new System.Windows.Forms.Label();
            this.picBoxOutgoing = new System.Windows.Forms.PictureBox();
            this.picBoxIncoming = new System.Windows.Forms.PictureBox();
            this.lblPhoneBookHeader = new System.Windows.Forms.Label();
            this.lblNumber4 = new System.Windows.Forms.Label();
            this.lblNumber1 = new System.Windows.Forms.Label();
            this.timerDuration = new System.Windows.Forms.Timer(this.components);
            this.toolTipButton = new System.Windows.Forms.ToolTip(this.components);
            this.timerCheckFileIsExist = new System.Windows.Forms.Timer(this.components);
            this.ucOnlinePlay1 = new BrabeZa.ucOnlinePlay();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxUser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxMiss)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxVoice)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxOutgoing)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxIncoming)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.BackColor = System.Drawing.Color.White;
            this.pnlMain.Controls.Add(this.lblChannelName2);
            this.pnlMain.Controls.Add(this.pnlMisscall);
            this.pnlMain.Controls.Add(this.picBoxUser);
            this.pnlMain.Controls.Add(this.picBoxMiss);
            this.pnlMain.Controls.Add(this.picBoxVoice);
            this.pnlMain.Controls.Add(this.btnInformation);
            this.pnlMain.Controls.Add(this.btnNewCompanyPerson);
            this.pnlMain.Controls.Add(this.btnEditCompanyPerson);
            this.pnlMain.Controls.Add(this.ucOnlinePlay1);
            this.pnlMain.Controls.Add(this.lblNumber3);
            this.pnlMain.Controls.Add(this.lblNumber2);
            this.pnlMain.Controls.Add(this.btnClose);
            this.pnlMain.Controls.Add(this.lblDuration);
            this.pnlMain.Controls.Add(this.lblPhoneBook);
            this.pnlMain.Controls.Add(this.lblChannelName1);
            this.pnlMain.Controls.Add(this.picBoxOutgoing);
            this.pnlMain.Controls.Add(this.picBoxIncoming);
            this.pnlMain.Controls.Add(this.lblPhoneBookHeader);
            this.pnlMain.Controls.Add(this.lblNumber4);
            this.pnlMain.Controls.Add(this.lblNumber1);
            this.pnlMain.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pnlMain.Location = new System.Drawing.Point(3, 2);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(251, 136);
            this.pnlMain.TabIndex = 1;
            // 
            // lblChannelName2
            // 
            this.lblChannelName2.AutoSize = true;
            this.lblChannelName2.Font = new System.Drawing.Font("Tahoma", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblChannelName2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblChannelName2.Location = new System.Drawing.Point(7, 38);
            this.lblChannelName2.Name = "lblChannelName2";
            this.lblChannelName2.Size = new System.Drawing.Size(8, 11);
            this.lblChannelName2.TabIndex = 30;
            this.lblChannelName2.Text = "-";
            // 
            // pnlMisscall
            // 
            this.pnlMisscall.BackColor = System.Drawing.Color.Transparent;
            this.pnlMisscall.Location = new System.Drawing.Point(0, 129);
            this.pnlMisscall.Name = "pnlMisscall";
            this.pnlMisscall.Size = new System.Drawing.Size(251, 7);
            this.pnlMisscall.TabIndex = 29;
            // 
            // picBoxUser
            // 
            this.picBoxUser.Image = ((System.Drawing.Image)(resources.GetObject("picBoxUser.Image")));
            this.picBoxUser.Location = new System.Drawing.Point(2, -1);
            this.picBoxUser.Name = "picBoxUser";
            this.picBoxUser.Size = new System.Drawing.Size(24, 24);
            this.picBoxUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picBoxUser.TabIndex = 28;
            this.picBoxUser.TabStop = false;
            this.picBoxUser.Visible = false;
            // 
            // picBoxMiss
            // 
            this.picBoxMiss.Image = ((System.Drawing.Image)(resources.GetObject("picBoxMiss.Image")));
            this.picBoxMiss.Location = new System.Drawing.Point(2, -1);
            this.picBoxMiss.Name = "picBoxMiss";
            this.picBoxMiss.Size = new System.Drawing.Size(24, 24);
            this.picBoxMiss.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picBoxMiss.TabIndex = 27;
            this.picBoxMiss.TabStop = false;
            this.picBoxMiss.Visible = false;
            // 
            // picBoxVoice
            // 
            this.picBoxVoice.Image = ((System.Drawing.Image)(resources.GetObject("picBoxVoice.Image")));
            this.picBoxVoice.Location = new System.Drawing.Point(2, -1);
            this.picBoxVoice.Name = "picBoxVoice";
            this.picBoxVoice.Size = new System.Drawing.Size(24, 24);
            this.picBoxVoice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picBoxVoice.TabIndex = 26;
            this.picBoxVoice.TabStop = false;
            this.picBoxVoice.Visible = false;
            // 
            // btnInformation
            // 
            this.btnInformation.BackColor = System.Drawing.Color.SteelBlue;
            this.btnInformation.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnInformation.ForeColor = System.Drawing.Color.Azure;
            this.btnInformation.Location = new System.Drawing.Point(102, 0);
            this.btnInformation.Name = "btnInformation";
            this.btnInformation.Size = new System.Drawing.Size(22, 22);
            this.btnInformation.TabIndex = 25;
            this.btnInformation.Text = "i";
            this.btnInformation.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.toolTipButton.SetToolTip(this.btnInformation, "جزییات");
            this.btnInformation.UseVisualStyleBackColor = false;
            this.btnInformation.Click += new System.EventHandler(this.btnInformation_Click);
            // 
            // btnNewCompanyPerson
            // 
            this.btnNewCompanyPerson.Image = ((System.Drawing.Image)(resources.GetObject("btnNewCompanyPerson.Image")));
            this.btnNewCompanyPerson.Location = new System.Drawing.Point(77, 0);
            this.btnNewCompanyPerson.Name = "btnNewCompanyPerson";
            this.btnNewCompanyPerson.Size = new System.Drawing.Size(22, 22);
            this.btnNewCompanyPerson.TabIndex = 23;
            this.toolTipButton.SetToolTip(this.btnNewCompanyPerson, "اضافه کردن به دفتر تلفن");
            this.btnNewCompanyPerson.UseVisualStyleBackColor = true;
            this.btnNewCompanyPerson.Click += new System.EventHandler(this.btnNewCompanyPerson_Click);
            // 
            // btnEditCompanyPerson
            // 
            this.btnEditCompanyPerson.Enabled = false;
            this.btnEditCompanyPerson.Image = ((System.Drawing.Image)(resources.GetObject("btnEditCompanyPerson.Image")));
            this.btnEditCompanyPerson.Location = new System.Drawing.Point(52, 0);
            this.btnEditCompanyPerson.Name = "btnEditCompanyPerson";
            this.btnEditCompanyPerson.Size = new System.Drawing.Size(22, 22);
            this.btnEditCompanyPerson.TabIndex = 22;
            this.btnEditCompanyPerson.UseVisualStyleBackColor = true;
            this.btnEditCompanyPerson.Click += new System.EventHandler(this.btnEditCompanyPerson_Click);
            // 
            // lblNumber3
            // 
            this.lblNumber3.AutoSize = true;
            this.lblNumber3.Location = new System.Drawing.Point(7, 83);
            this.lblNumber3.Name = "lblNumber3";
            this.lblNumber3.Size = new System.Drawing.Size(44, 13);
            this.lblNumber3.TabIndex = 17;
            this.lblNumber3.Text = "Number";
            this.lblNumber3.Visible = false;
            // 
            // lblNumber2
            // 
            this.lblNumber2.AutoSize = true;
            this.lblNumber2.Location = new System.Drawing.Point(7, 67);
            this.lblNumber2.Name = "lblNumber2";
            this.lblNumber2.Size = new System.Drawing.Size(44, 13);
            this.lblNumber2.TabIndex = 15;
            this.lblNumber2.Text = "Number";
            this.lblNumber2.Visible = false;
            // 
            // btnClose
            // 
            this.btnClose.Image = ((System.Drawing.Image)(resources.GetObject("btnClose.Image")));
            this.btnClose.Location = new System.Drawing.Point(232, -1);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(20, 20);
            this.btnClose.TabIndex = 14;
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // lblDuration
            // 
            this.lblDuration.AutoSize = true;
            this.lblDuration.Location = new System.Drawing.Point(180, 3);
            this.lblDuration.Name = "lblDuration";
            this.lblDuration.Size = new System.Drawing.Size(51, 13);
            this.lblDuration.TabIndex = 13;
            this.lblDuration.Text = "00:00:00";
            // 
            // lblPhoneBook
            // 
            this.lblPhoneBook.AutoSize = true;
            this.lblPhoneBook.Location = new System.Drawing.Point(39, 115);
            this.lblPhoneBook.Name = "lblPhoneBook";
            this.lblPhoneBook.Size = new System.Drawing.Size(11, 13);
            this.lblPhoneBook.TabIndex = 12;
            this.lblPhoneBook.Text = "-";
            // 
            // lblChannelName1
            // 
            this.lblChannelName1.AutoSize = true;
            this.lblChannelName1.Font = new System.Drawing.Font("Tahoma", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblChannelName1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblChannelName1.Location = new System.Drawing.Point(7, 25);
            this.lblChannelName1.Name = "lblChannelName1";
            this.lblChannelName1.Size = new System.Drawing.Size(8, 11);
            this.lblChannelName1.TabIndex = 9;
            this.lblChannelName1.Text = "-";
            // 
            // picBoxOutgoing
            // 
            this.picBoxOutgoing.Image = ((System.Drawing.Image)(resources.GetObject("picBoxOutgoing.Image")));
            this.picBoxOutgoing.Location = new System.Drawing.Point(2, -1);
            this.picBoxOutgoing.Name = "picBoxOutgoing";
            this.picBoxOutgoing.Size = new System.Drawing.Size(24, 24);
            this.picBoxOutgoing.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picBoxOutgoing.TabIndex = 7;
            this.picBoxOutgoing.TabStop = false;
            this.picBoxOutgoing.Visible = false;
            // 
            // picBoxIncoming
            // 
            this.picBoxIncoming.Image = ((System.Drawing.Image)(resources.GetObject("picBoxIncoming.Image")));
            this.picBoxIncoming.Location = new System.Drawing.Point(2, -1);
            this.picBoxIncoming.Name = "picBoxIncoming";
            this.picBoxIncoming.Size = new System.Drawing.Size(24, 24);
            this.picBoxIncoming.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.picBoxIncoming.TabIndex = 6;
            this.picBoxIncoming.TabStop = false;
            this.picBoxIncoming.Visible = false;
            // 
            // lblPhoneBookHeader
            // 
            this.lblPhoneBookHeader.AutoSize = true;
            this.lblPhoneBookHeader.Location = new System.Drawing.Point(7, 115);
            this.lblPhoneBookHeader.Name = "lblPhoneBookHeader";
            this.lblPhoneBookHeader.Size = new System.Drawing.Size(38, 13);
            this.lblPhoneBookHeader.TabIndex = 4;
            this.lblPhoneBookHeader.Text = "Name:";
            // 
            // lblNumber4
            // 
            this.lblNumber4.AutoSize = true;
            this.lblNumber4.Location = new System.Drawing.Point(7, 99);
            this.lblNumber4.Name = "lblNumber4";
            this.lblNumber4.Size = new System.Drawing.Size(44, 13);
            this.lblNumber4.TabIndex = 3;
            this.lblNumber4.Text = "Number";
            this.lblNumber4.Visible = false;
            // 
            // lblNumber1
            // 
            this.lblNumber1.AutoSize = true;
            this.lblNumber1.Location = new System.Drawing.Point(7, 51);
            this.lblNumber1.Name = "lblNumber1";
            this.lblNumber1.Size = new System.Drawing.Size(44, 13);
            this.lblNumber1.TabIndex = 2;
            this.lblNumber1.Text = "Number";
            this.lblNumber1.Visible = false;
            // 
            // timerDuration
            // 
            this.timerDuration.Interval = 1000;
            this.timerDuration.Tick += new System.EventHandler(this.timerDuration_Tick);
            // 
            // timerCheckFileIsExist
            // 
            this.timerCheckFileIsExist.Enabled = true;
            this.timerCheckFileIsExist.Interval = 10000;
            this.timerCheckFileIsExist.Tick += new System.EventHandler(this.timerCheckFileIsExist_Tick);
            // 
            // ucOnlinePlay1
            // 
            this.ucOnlinePlay1.Location = new System.Drawing.Point(28, 1);
            this.ucOnlinePlay1.Name = "ucOnlinePlay1";
            this.ucOnlinePlay1.Size = new System.Drawing.Size(20, 20);
            this.ucOnlinePlay1.TabIndex = 19;
            this.toolTipButton.SetToolTip(this.ucOnlinePlay1, "پخش هم زمان");
            // 
            // frmPopup
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.SlateGray;
            this.ClientSize = new System.Drawing.Size(256, 141);
            this.ControlBox = false;
            this.Controls.Add(this.pnlMain);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPopup";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = "frmMain";
            this.TopMost = true;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPopup_FormClosing);
            this.Load += new System.EventHandler(this.frmPopup_Load);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxUser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxMiss)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxVoice)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxOutgoing)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picBoxIncoming)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlMain;
        private System.Windows.Forms.PictureBox picBoxIncoming;
        private System.Windows.Forms.Label lblPhoneBookHeader;
        private System.Windows.Forms.PictureBox picBoxOutgoing;
        private System.Windows.Forms.Label lblDuration;
        private System.Windows.Forms.Label lblPhoneBook;
        private System.Windows.Forms.Label lblChannelName1;
        private System.Windows.Forms.Timer timerDuration;
        private System.Windows.Forms.Button btnClose;
        private ucOnlinePlay ucOnlinePlay1;
        private System.Windows.Forms.Button btnNewCompanyPerson;
        private System.Windows.Forms.Button btnEditCompanyPerson;
        private System.Windows.Forms.ToolTip toolTipButton;
        private System.Windows.Forms.Timer timerCheckFileIsExist;
        private System.Windows.Forms.Button btnInformation;
        private System.Windows.Forms.Label lblNumber3;
        private System.Windows.Forms.Label lblNumber2;
        private System.Windows.Forms.Label lblNumber4;
        private System.Windows.Forms.Label lblNumber1;
        private System.Windows.Forms.PictureBox picBoxVoice;
        private System.Windows.Forms.PictureBox picBoxMiss;
        private System.Windows.Forms.PictureBox picBoxUser;
        private System.Windows.Forms.Panel pnlMisscall;
        private System.Windows.Forms.Label lblChannelName2;
    }
}
